Imports System.Reflection
Imports AddinExpress.MSO
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData
Imports NorriRia.Utilities.OptionSymbols
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel
Imports Greek = NorriRia.OptionGreeksCalculator.GreekType

' The worksheet functions as Excel calls them: XLLModule1 loaded through the host side of
' the framework stand-in; a family behind the licence check is tried from the code just behind it.
Public Class WorksheetFunctionTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a fresh instance per test, so each test gets its own Excel application and
    ''' host, and Dispose shuts the host down.
    ''' </summary>
    Private ReadOnly _host As ADXHost

    Public Sub New()
        Dim excelApp = New Excel.Application()
        excelApp.Workbooks.Add()
        _host = New ADXHost(excelApp)
        ' Only the XLL module is loaded here, while the server-facing class below also loads the
        ' add-in module.
        _host.LoadXll(GetType(NorriRia.XLLModule1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _host.Shutdown()
    End Sub

    ' The container's private method that a function runs just behind its licence check.
    Private Shared Function Behind(container As Type, name As String, ParamArray args As Object()) As Object
        ' Finds a private Shared method by name and invokes it with the arguments as given, so
        ' their types must fit its parameters.
        Return container.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args)
    End Function

    <Fact>
    Public Sub OptionGreeksOfACallAndAPutAreTheBlackScholesValues()
        Dim inOneYear = Date.Now.AddDays(365)
        ' Arguments go in as Excel passes them: numbers as Double and the expiry as an OLE
        ' Automation date serial.
        Assert.StartsWith("Invalid License", CStr(_host.CallFunction("opt_Delta", {100.0, 10.45, inOneYear.ToOADate(), "Call", 100.0})))

        ' S = K = 100, r = 5%, T = 1 year, sigma = 20%: call 10.450584, put 5.573526.
        Dim callGreek = Function(g As Greek) NorriRia.OptionGreeksCalculator.CalculateOptionGreek(100, 10.450584, inOneYear, "C"c, 100, 0.05, g)
        Dim putGreek = Function(g As Greek) NorriRia.OptionGreeksCalculator.CalculateOptionGreek(100, 5.573526, inOneYear, "P"c, 100, 0.05, g)
        ' The prices in the comment above come from 20% volatility, so implied volatility must
        ' come back as 0.2 for both the call and the put.
        Assert.Equal(0.2, callGreek(Greek.ImpliedVolatility), 4)
        Assert.Equal(0.2, putGreek(Greek.ImpliedVolatility), 4)
        Assert.Equal(0.636831, callGreek(Greek.Delta), 4)
        ' Call delta less put delta is 1: 0.636831 - (-0.363169) = 1.
        Assert.Equal(-0.363169, putGreek(Greek.Delta), 4)
        Assert.Equal(0.018762, callGreek(Greek.Gamma), 5)
        ' Vega is the same for a call and a put, so only the put's value is checked.
        Assert.Equal(0.37524, putGreek(Greek.Vega), 4)
        Assert.Equal(-0.017573, callGreek(Greek.Theta), 5)
        Assert.Equal(-0.004542, putGreek(Greek.Theta), 5)
        Assert.Equal(0.532325, callGreek(Greek.Rho), 4)
        Assert.Equal(-0.418905, putGreek(Greek.Rho), 4)
        ' FormatGreek shows implied volatility as a percentage with two decimals, so 0.2 gives
        ' "20.00%".
        Assert.Equal("20.00%", NorriRia.XLLModule1.XLLContainer.FormatGreek(callGreek(Greek.ImpliedVolatility), Greek.ImpliedVolatility))
    End Sub

    <Fact>
    Public Sub BlackScholesWithUserInputsPricesACallAndAPutAndRefusesAnExpiredOption()
        ' The expiry is text without zero padding, as a user would type it.
        Dim inOneYear = Date.Today.AddDays(365).ToString("yyyy-M-d")
        ' All inputs are strings, and the same figures as in the greek test must come back to five
        ' decimals.
        Assert.Equal(10.450584, CDbl(Behind(GetType(NorriRia.XLLModule1.XLLContainer), "BlackScholesCalculator", "100", "100", "C", inOneYear, "0.05", "0", "0.2")), 5)
        ' Put-call parity holds between the two prices: 10.450584 - 5.573526 = 4.877058 = 100 -
        ' 100 × e^-0.05.
        Assert.Equal(5.573526, CDbl(Behind(GetType(NorriRia.XLLModule1.XLLContainer), "BlackScholesCalculator", "100", "100", "P", inOneYear, "0.05", "0", "0.2")), 5)
        ' An expiry of yesterday is refused with the text "Expired Option" rather than a price.
        Assert.Equal("Expired Option", Behind(GetType(NorriRia.XLLModule1.XLLContainer), "BlackScholesCalculator", "100", "100", "C", Date.Today.AddDays(-1).ToString("yyyy-M-d"), "0.05", "0", "0.2"))
    End Sub

    <Fact>
    Public Sub OptionSymbolsAreRecognisedAndConvertedBetweenTheBrokersFormats()
        ' A root padded with spaces to six characters is recognised as TW and an unpadded root as
        ' YF; the last eight digits are the strike in thousandths, so 00250000 is 250 and 00002500
        ' is 2.5.
        Assert.Equal("TW", _host.CallFunction("RecogniseOptionSymbolFormat", {"AAPL  261218C00250000"}))
        Assert.Equal("YF", _host.CallFunction("RecogniseOptionSymbolFormat", {"AAPL261218P00002500"}))
        ' Through the host, the conversion stops at the licence check and gives
        ' NotLicensedException's message.
        Assert.Equal(New NorriRia.Common.NotLicensedException().Message, _host.CallFunction("OptionSymbolConvert", {"AAPL  261218C00250000", "tw", "qm"}))

        ' Behind the check: the add-in's formats, and NorriRia.Utilities' presenters for a broker they alone know.
        Assert.Equal("@AAPL  261218C00250000", NorriRia.OptionSymbolFormats.Convert("AAPL  261218C00250000", "tw", "qm"))
        ' A six-letter root fills the OCC root's columns, with no space after it.
        Assert.Equal("@ABCDEF261218C00250000", NorriRia.OptionSymbolFormats.Convert("ABCDEF261218C00250000", "occ", "qm"))
        ' A strike written as 2.5 comes out with two decimals, and the put comes out as P.
        Assert.Equal("AAPL 12/18/2026 2.50 P", NorriRia.OptionSymbolFormats.Convert("-AAPL261218P2.5", "tos", "cs"))
        ' The factory writes the same contract for TOS with a leading dot and a strike without
        ' decimals.
        Assert.Equal(".AAPL261218C250", New OptionSymbolFactory().Create("AAPL", #12/18/2026#, OptionSymbolType.Call, 250, "TOS").ToString())
        ' Text in no known format, with no source format named, gives the module's
        ' unrecognised-format message.
        Assert.Equal(NorriRia.OptionSymbolFormats.UnrecognisedFormatMessage, NorriRia.OptionSymbolFormats.Convert("AAPL CALL", "", "qm"))
    End Sub

    <Fact>
    Public Sub DateAndNumberHelpersGiveTheirValues()
        ' Quarter 1 starts on the first day of the year and quarter 4 ends on its last day.
        Assert.Equal(#1/1/2024#, _host.CallFunction("FirstDayInQuarter", {1.0, 2024.0}))
        Assert.Equal(#12/31/2024#, _host.CallFunction("LastDayInQuarter", {4.0, 2024.0}))
        ' The value is read as seconds since the Unix epoch, and the expected time is in UTC, so
        ' no local-time shift is applied.
        Assert.Equal(New DateTime(2023, 11, 14, 22, 13, 20), _host.CallFunction("UnixTimestampToDateTime", {1700000000.0}))
        ' A value this large is read as milliseconds: 1700000000500 ms is the same instant plus
        ' 500 ms.
        Assert.Equal(New DateTime(2023, 11, 14, 22, 13, 20, 500), _host.CallFunction("UnixTimestampToDateTime", {1700000000500.0}))
        ' A fractional seconds value keeps its fraction, so .5 becomes 500 ms, the same result as
        ' the millisecond form.
        Assert.Equal(New DateTime(2023, 11, 14, 22, 13, 20, 500), _host.CallFunction("UnixTimestampToDateTime", {1700000000.5}))
        ' The pattern says where day, month and year sit, so 15/03/2024 reads as day 15 of month
        ' 3.
        Assert.Equal(#3/15/2024#, _host.CallFunction("date_text_to_date", {"15/03/2024", "DD/MM/YYYY"}))
        ' A single digit gets a leading zero.
        Assert.Equal("07", _host.CallFunction("ZeroAdded", {"7"}))
        ' Under an English culture a number written without its leading zero keeps its fraction.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' The thread's culture is restored in Finally, so later tests keep the runner's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Assert.Equal(0.5, _host.CallFunction("GetNumericValue", {".5"}))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub StockLocationFindsTheSymbolInTheListSavedWithMyLists()
        Dim settings = NorriRia.My.MySettings.Default
        ' The saved list name is kept, then restored in Finally, where the list file is also
        ' deleted.
        Dim loaded = settings.LoadedSymbolsList
        ' My Lists saves a list where frm_add_symbols keeps it, one symbol a line.
        Dim list = NorriRia.AddinModule.GetTempFolder() & "\stk_lstTestList.txt"
        ' The file name is stk_lst plus the list name, so selecting "TestList" below makes the
        ' function read this file.
        IO.File.WriteAllLines(list, {"MSFT", "AAPL"})
        settings.LoadedSymbolsList = "TestList"
        Try
            ' The lookup ignores case and counts from 1, so "aapl" on the second line gives 2.
            Assert.Equal(2, CInt(_host.CallFunction("StockLocation", {"aapl"})))
        Finally
            settings.LoadedSymbolsList = loaded
            IO.File.Delete(list)
        End Try
    End Sub

    <Fact>
    Public Sub ParameterNamesOfAFunctionAreListedWithTheirLength()
        ' The number before the equals sign is the length of the names text after it: "Data" has 4
        ' characters, and a function without parameters gives "0=".
        Assert.Equal("4=Data", _host.CallFunction("GetParameterNames", {"TFL_CounterAttack"}))
        Assert.Equal("0=", _host.CallFunction("GetParameterNames", {"b_ud_trend_status"}))
    End Sub

    <Fact>
    Public Sub TradingFunctionsBuildTheOrderTextAndTheTradeLink()
        ' The description becomes the lower-case root, day, month, two-digit year, strike and
        ' type, joined by underscores.
        Dim symbol = _host.CallFunction("NewSingleOSFormatOptionSymbol", {"AAPL Dec 18 '26 $250 Call"})
        Assert.Equal("aapl_18_Dec_26_250_Call", symbol)
        ' NewFormatOptionSymbol appends the quantity and the action in upper case.
        Assert.Equal("aapl_18_Dec_26_250_Call_2_BUYTOOPEN", _host.CallFunction("NewFormatOptionSymbol", {"AAPL Dec 18 '26 $250 Call", 2.0, "BUYTOOPEN"}))

        ' Behind the check: the thinkorswim order text and the Tradier trade link.
        Assert.Equal("BUY +2 AAPL 100 18 DEC 26 250 CALL @3.5 LMT  [TO OPEN]", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "options", symbol, 2, "buytoopen", "limit", 3.5, 0.0, "day"))
        ' A sell takes a negative quantity and TO CLOSE, and a market order carries no price.
        Assert.Equal("SELL -5 MSFT MKT  [TO CLOSE]", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "sell", "market", 0.0, 0.0, "day"))
        ' A buy stop-limit whose price of 10 is below its trigger of 11 is refused with this
        ' message.
        Assert.Equal("For a buy order, price must be greater than or equal to trigger price", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "buy", "stoplimit", 10.0, 11.0, "day"))
        ' A stop order gives its price after STP.
        Assert.Equal("BUY +5 MSFT STP 10  [TO OPEN]", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "buy", "stop", 10.0, 0.0, "day"))
        ' Extended hours are open to limit orders only.
        Assert.Equal("SELL -5 MSFT @10 LMT EXT AM [TO CLOSE]", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "sell", "limit", 10.0, 0.0, "ext am"))
        ' TradeSingleLegThinkOrSwim hands the duration on by its TradingDuration name.
        Assert.Equal("SELL -5 MSFT @10 LMT GTC+EXTENDED [TO CLOSE]", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "sell", "limit", 10.0, 0.0, "gtc_extended"))
        ' The same extended-hours duration on a market order is refused.
        Assert.Equal("Please enter a valid trade duration", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTos", "equity", "msft", 5, "sell", "market", 0.0, 0.0, "ext am"))
        ' sellshort becomes the side sell_short, the symbol is lower-cased and the price is taken
        ' as given.
        Assert.Equal("https://dash.tradier.com/tradelink?class=equity&symbol=msft&quantity=5&side=sell_short&type=limit&duration=gtc&price=310.5",
                     Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTradierLOgic", "equity", "MSFT", 5, "sellshort", "limit", "310.5", "", "gtc"))
        ' For an option, a bare "buy" is not a valid side.
        Assert.Equal("Please enter a valid trade side", Behind(GetType(NorriRia.NorriRiaTrading.XLLContainer), "SingleLegTradeTradierLOgic", "option", "MSFT", 5, "buy", "limit", "1", "", "day"))
    End Sub

    <Fact>
    Public Sub TheFunctionsAnswerAnUnknownNameABadSymbolAndAMissingArgument()
        ' A name that is not registered gives Excel's #NAME? error value.
        Assert.Equal(ADXExcelError.xlErrorName, _host.CallFunction("NoSuchFunction", {"AAPL"}))
        ' An error text as the root gives "NA", and so does a call with no arguments at all.
        Assert.Equal("NA", _host.CallFunction("OptionSymbol", {"#N/A", #12/18/2026#.ToOADate(), "C", 250.0}))
        Assert.Equal("NA", _host.CallFunction("OptionSymbol", {}))
        ' A missing date text gives "NA" rather than an exception.
        Assert.Equal("NA", _host.CallFunction("date_text_to_date", {Nothing, "yyyy-MM-dd"}))
        ' A missing leg argument, passed as Nothing, gives the inputs message.
        Assert.Equal("Please check your inputs", _host.CallFunction("MultiLegValidation", {"credit", 1.0, Nothing, 1.5, "day"}))
    End Sub

    ''' <summary>
    ''' The call leaves out the second argument entirely, and reaching the licence refusal shows the
    ''' omission did not fail the call first.
    ''' </summary>
    <Fact>
    Public Sub AnOmittedObjectArgumentReachesTheFunctionAsMissing()
        ' MonteCarloSimulation(portfolio, period) takes an omitted period as Missing (12 periods).
        Assert.StartsWith("Invalid License", CStr(_host.CallFunction("MonteCarloSimulation", {New Object(,) {{"AAPL", 0.6}, {"MSFT", 0.4}}})))
    End Sub

End Class

' The families that ask the vendors' services, against the local data stand-in: the functions with
' no licence check through the host, the others from the request code just behind the check.
<Collection("DataServer")>
Public Class WorksheetFunctionServerTests
    Implements IDisposable

    Private ReadOnly _host As ADXHost
    ''' <summary>
    ''' The active sheet of the host's workbook, where Enter writes formulas and the tests read what
    ''' the functions print.
    ''' </summary>
    Private ReadOnly _sheet As Excel.Worksheet

    Public Sub New()
        Dim excelApp = New Excel.Application()
        excelApp.Workbooks.Add()
        _host = New ADXHost(excelApp)
        ' The add-in module is loaded before the XLL module, and the unusual-volume test reaches
        ' it through AddinModule.CurrentInstance.
        _host.LoadAddin(GetType(NorriRia.AddinModule))
        _host.LoadXll(GetType(NorriRia.XLLModule1))
        _sheet = CType(excelApp.ActiveSheet, Excel.Worksheet)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _host.Shutdown()
    End Sub

    ' A formula typed into the active cell, as the user enters it: Excel calls the function from it.
    Private Function Enter(address As String, formula As String) As Excel.Range
        Dim cell = _sheet.Range(address)
        ' Selecting the cell first makes it the active cell, so functions that print relative to
        ' the active cell print below it.
        cell.Select()
        cell.Formula = formula
        Return cell
    End Function

    <Fact>
    Public Sub UptrendFunctionsPrintTheTrendSeriesAndItsLastTrendAndSignal()
        Dim settings = NorriRia.My.MySettings.Default
        Dim warn = settings.qm_show_data_replace_warning
        ' The data-replace warning is off while the formula is entered, and it is restored in
        ' Finally.
        settings.qm_show_data_replace_warning = False
        Try
            ' The cell shows the heading TREND, and the series prints below it.
            Assert.Equal("TREND", Enter("A1", "=b_ud_trend(""AAPL"")").Value2)
        Finally
            settings.qm_show_data_replace_warning = warn
        End Try
        Assert.Equal({"Date", "Close", "Trend", "Signal"}, {_sheet.Range("A2").Value2, _sheet.Range("B2").Value2, _sheet.Range("C2").Value2, _sheet.Range("D2").Value2})
        ' End(xlDown) from A2 finds the last filled row of the series.
        Dim last = _sheet.Range("A2").End(Excel.XlDirection.xlDown).Row
        Assert.True(last > 100)
        ' The value and the last trend must both equal the trend in the final row.
        Assert.Equal(_sheet.Range("C" & last).Value2, _host.CallFunction("b_ud_trend_value", {"AAPL"}))
        Assert.Equal(_sheet.Range("C" & last).Value2, _host.CallFunction("b_ud_trend_last", {"AAPL"}))
        ' Rows are walked from the last back to row 3, and the first signal that is not Hold is
        ' taken; Range(3, last - 2) gives rows 3 to last, for example 3 to 150 when last is 150.
        Dim signal = Enumerable.Range(3, last - 2).Reverse().Select(Function(r) CStr(_sheet.Range("D" & r).Value2)).First(Function(v) v <> "Hold")
        Assert.Equal(signal, _host.CallFunction("b_ud_trend_signal", {"AAPL"}))
    End Sub

    <Fact>
    Public Sub GuruScreenPrintsItsHeadingAndTheScreenedStocksBelowTheCell()
        ' The cell shows the function's name in upper case.
        Assert.Equal("GS_ZWEIG_SCREEN", Enter("H1", "=gs_Zweig_Screen()").Value2)
        Assert.StartsWith("Screen ", CStr(_sheet.Range("H2").Value2))
        ' Row 5 holds the column headings from H onward, and the screened stocks start on row 6.
        Assert.Equal({"Symbol", "Name", "Sector", "Price", "Score"}, Enumerable.Range(0, 5).Select(Function(c) _sheet.Range("H5").Offset(0, c).Value2))
        ' A stock's name column starts with its symbol followed by a space.
        Assert.Equal(CStr(_sheet.Range("H6").Value2) & " ", Left(CStr(_sheet.Range("I6").Value2), CStr(_sheet.Range("H6").Value2).Length + 1))
    End Sub

    <Fact>
    Public Sub EconomicDataRequestsGiveTheSeriesItsValueOnADateAndItsDetails()
        ' This family's refusal reads "License violation".
        Assert.Equal("License violation", _host.CallFunction("RealGDP", {"2024-01-01", "2024-12-31"}))

        ' Behind the check: the factory's request for the series, in its three shapes.
        Dim factory = New EconomicDataRequestsFactory(New NorriRia.ApplicationOptions())
        ' A range gives ObservationValueModel items, twelve for the year, so series(6) is the
        ' seventh month's.
        Dim series = CType(factory.GetRealGDPRequest({"2024-01-01", "2024-12-31"}).GetData(), IEnumerable(Of Models.ObservationValueModel)).ToList()
        Assert.Equal(12, series.Count)
        Assert.Equal(#7/1/2024#, series(6).ObservationDate)
        ' A single date with an empty end gives one value, equal to that date's observation in the
        ' series.
        Dim value = factory.GetRealGDPRequest({"2024-07-01", ""}).GetData()
        Assert.Equal(CDbl(series(6).Value), value)
        ' On a machine whose numbers take a decimal comma the value reads the same.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE the value must still parse as the same number.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.Equal(value, factory.GetRealGDPRequest({"2024-07-01", ""}).GetData())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The word "status" in place of a date gives the series' StatusModel.
        Dim status = CType(factory.GetRealGDPRequest({"status", ""}).GetData(), Models.StatusModel)
        Assert.Equal("RealGDP", status.Name)
    End Sub

    ' opt_UnusualOptionVolScanEOD sends its call/put flag as "C" or "P".
    <Fact>
    Public Sub UnusualOptionVolumeScanOfCallsHoldsOnlyCalls()
        ' The flag goes into the URL as C, and every row's Type must be Call.
        Dim table = NorriRia.AddinModule.CurrentInstance.url_value_data_table(NorriRia.publicvars.mainurlforapisetting & "unusualOptionVolScanEOD/5/C/US/0")
        Assert.Equal({"Call"}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Type"))).Distinct())
    End Sub

    ' TradeMultiLegTradier's request for a two-leg debit order: the answer becomes a link in its cell.
    <Fact>
    Public Sub MultiLegTradierOrderComesBackAsALink()
        Dim answer = NorriRia.GroupCalls.FetchControlPlaneWrite(NorriRia.publicvars.mainurlforapisetting & "multilegtradetradier/DEBIT/AAPL261218C00250000/1/buytoopen/AAPL261218C00260000/1/selltoopen/default/0/default/default/0/default/day/1.5")
        Assert.StartsWith("http", answer)
    End Sub

    <Fact>
    Public Sub QuoteMediaOptionChainRowsMatchTheirContractSymbols()
        Dim options = New NorriRia.ApplicationOptions()
        options.Load()
        options.QuoteMediaUser = "chains"
        options.QuoteMediaPassword = "secret"
        ' The options get a user, password and web master id and are set active for the chain
        ' request; all of this is reset in Finally.
        options.QuoteMediaWebMasterId = "102926"
        options.QuoteMediaIsActive = True
        Try
            Assert.StartsWith("Invalid License", CStr(_host.CallFunction("QM_GetOptionChain", {"MSFT"})))

            ' Behind the checks: QM_GetOptionChain's request as the request factory builds it.
            Dim auth = CType(GetType(NorriRia.DSQuoteMedia).GetField("_authenticationProvider", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), NorriRia.IAuthenticationProvider)
            ' A sign-in that an earlier test's add-in failed (no user yet) must not hold this one back.
            NorriRia.QouteMediaAuthenticationProviderShareSidDecorator.GetInstance(Nothing, Nothing).ForgetBackoff()
            ' The base request gets the method, and the validating decorator takes the remaining
            ' arguments and runs GetData.
            Dim request = New NorriRia.DefaultQuoteMediaRequest(NorriRia.publicvars.QuoteMedia, auth, options, New NorriRia.ExcelProgressReporter(), Threading.CancellationToken.None)
            request.WithArgument("method", "getOptionQuotes")
            Dim validated = New NorriRia.ValidateGetOptionQuotesRequestDecorator(request)
            validated.WithArgument("symbol", "MSFT")
            validated.WithArgument("greeks", "True")
            validated.WithArgument("money", "All")
            Dim chain = validated.GetData()
            ' More than ten rows must come back.
            Assert.True(chain.Rows.Count > 10)
            For Each row As DataRow In chain.Rows
                Dim parts As NorriRia.OptionSymbolFormats.OptionSymbolParts = Nothing
                ' Each row's symbol string must parse in the QM format, and its underlying,
                ' call/put, expiry and strike columns must match the parsed parts.
                Assert.True(NorriRia.OptionSymbolFormats.TryParse(CStr(row("symbolstring")), "QM", parts, Nothing))
                Assert.Equal({"MSFT", If(parts.IsCall, "Call", "Put"), parts.Expiry.ToString("yyyy-MM-dd")}, {CStr(row("underlying")), CStr(row("callput")), CStr(row("expirydate"))})
                Assert.Equal(CDbl(parts.Strike), CDbl(row("strike")))
            Next
        Finally
            ' Whatever the outcome, the source is deactivated and the test credentials are
            ' cleared.
            options.QuoteMediaIsActive = False
            options.QuoteMediaUser = ""
            options.QuoteMediaPassword = ""
        End Try
    End Sub

End Class

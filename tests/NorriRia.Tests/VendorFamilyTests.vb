Imports System.Globalization
Imports System.Net
Imports System.Reflection
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports NorriRia.Common.NorriRia.Common.CloudStorage
Imports Xunit
Imports Container = NorriRia.XLLModule1.XLLContainer

' Each vendor family's request code, just behind its licence check, against the local data
' stand-in; checked against the stand-in's answer to the same request fetched directly, or against a
' property that must hold. Then what the add-in gives for an unknown symbol and with the server down.
<Collection("DataServer")>
Public Class VendorFamilyTests

    ' A closed port: the server is down.
    Private Const Down As String = "http://127.0.0.1:1/"

    ''' <summary>
    ''' Reads the base at call time, so a URL built inside WithServerDown's action points at the
    ''' closed port, while one built before the swap keeps the live base.
    ''' </summary>
    Private Shared Function Backend(path As String) As String
        Return publicvars.mainurlforapisetting & path
    End Function

    ''' <summary>
    ''' Fetches the raw answer without the add-in's parsing or background fetch, giving the
    ''' reference each parsed value is compared with; credentials, when given, go to the WebClient
    ''' for endpoints that need a sign-in.
    ''' </summary>
    Private Shared Function Direct(url As String, Optional credentials As ICredentials = Nothing) As String
        Using client As New WebClient() With {.Credentials = credentials}
            Return client.DownloadString(url)
        End Using
    End Function

    ''' <summary>
    ''' Parses with the invariant culture, so a reference answer such as "412.5" reads the same
    ''' whatever culture the test thread runs under.
    ''' </summary>
    Private Shared Function Number(text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

    ' A backend request as a worksheet function makes it, parsed as the function parses it; asked
    ' again, as Excel recalculates, while the background fetch answers "Refreshing".
    Private Shared Function Fetched(url As String) As Object
        ' FormatResult turns the fetched text into the value a cell would hold: the quote test
        ' expects a Double from a numeric answer, and the exchange test a plain string.
        Return Global.NorriRia.Forms.GeneralFunctions.FormatResult(Recalculated(Function() Container.WebClientAlternative_string(url, True, True)))
    End Function

    Private Shared Function Recalculated(request As Func(Of Object)) As Object
        BackgroundFetchWorker.StartWorker() ' as the add-in's start-up does
        ' Polls for at most 15 seconds in 100 ms steps, about 150 further requests; once the
        ' deadline passes, the last answer is returned even if it is still "Refreshing", and the
        ' caller's assertion fails on it.
        Dim deadline = Date.UtcNow.AddSeconds(15)
        Dim answer = request()
        ' Shared Equals compares by value, so a returned "Refreshing" string matches even as a
        ' different instance, and a Nothing answer ends the loop.
        While Equals(answer, "Refreshing") AndAlso Date.UtcNow < deadline
            Threading.Thread.Sleep(100)
            answer = request()
        End While
        Return answer
    End Function

    ' The backend's base pointed at the closed port while the action runs.
    Private Shared Sub WithServerDown(action As Action)
        ' The base is saved before the swap and restored in Finally, so an assertion failing
        ' inside the action cannot leave later tests in the DataServer collection, which xUnit
        ' runs one at a time, pointed at port 1.
        Dim main = publicvars.mainurlforapisetting
        ' Keeps the "api/" tail, so paths built by Backend keep their shape and only the host
        ' changes.
        publicvars.mainurlforapisetting = Down & "api/"
        Try
            action()
        Finally
            publicvars.mainurlforapisetting = main
        End Try
    End Sub

    <Fact>
    Public Sub QuoteComesParsedFromTheBackendAndAnUnknownSymbolOrADownServerGiveNA()
        ' The public function stops at its licence check, so only the start of its refusal is
        ' checked; the request code is reached below through the URL the function builds.
        Assert.StartsWith("Invalid License", CStr(Container.PreviousClose("MSFT")))

        ' Behind the check: PreviousClose's request and parsing.
        Dim url = Backend("PreviousClose/MSFT")
        Dim value = Fetched(url)
        Assert.IsType(Of Double)(value)
        ' The parsed value must equal the reference fetched directly and read with the invariant
        ' culture; an answer of "412.5" gives 412.5 on both sides.
        Assert.Equal(Number(Direct(url)), CDbl(value))

        ' An error text given as the symbol yields "NA" from the public function itself, not the
        ' licence refusal seen above.
        Assert.Equal("NA", Container.PreviousClose("#N/A"))
        ' A symbol the backend does not know and a backend that cannot be reached both come back
        ' as "NA" rather than as an error text.
        Assert.Equal("NA", Fetched(Backend("PreviousClose/BAD!")))
        WithServerDown(Sub() Assert.Equal("NA", Fetched(Backend("PreviousClose/DOWN"))))
    End Sub

    ''' <summary>
    ''' The answer "NASDAQ" starts with the same two letters as the "NA" marker; the parsing must
    ''' hand it back whole rather than as a missing value.
    ''' </summary>
    <Fact>
    Public Sub ExchangeThatBeginsWithNAIsGivenAsTheBackendAnswersIt()
        ' Behind Exchange's check: its request and parsing.
        Assert.Equal("NASDAQ", Fetched(Backend("Exchange/MSFT")))
    End Sub

    <Fact>
    Public Sub FundamentalValueIsAskedForTheFunctionsPeriodAndAYearWithoutDataGivesNA()
        Assert.StartsWith("Invalid License", CStr(Container.hf_Revenue("MSFT", "2023")))
        ' ToFindString picks the period code: quarter "2" with no type gives MRQ, a "ttm" type in
        ' either case gives MRT, and no quarter with TTM gives MRY.
        Assert.Equal("MSFT_REVENUE_MRQ", Container.ToFindString("REVENUE", "MSFT", "2", ""))
        Assert.Equal("MSFT_REVENUE_MRT", Container.ToFindString("REVENUE", "MSFT", "2", "ttm"))
        Assert.Equal("MSFT_REVENUE_MRY", Container.ToFindString("REVENUE", "MSFT", "", "TTM"))

        ' Behind the check: hf_Revenue's request for 2023, quarter 2, as the function builds it.
        Dim url = Backend("getFundamentalValue/MSFT/REVENUE/" & Right(Container.ToFindString("REVENUE", "MSFT", "2", ""), 3) & "/2023/2")
        ' The URL carries the last three letters of ToFindString's code, here MRQ, then the year
        ' and the quarter; the text is polled like a recalculation and must be numeric and equal
        ' to the direct reference.
        Dim text = Recalculated(Function() Container.getURLString(url, True))
        Assert.True(IsNumeric(text))
        Assert.Equal(Number(Direct(url)), CDbl(text))

        ' A year the backend has no figures for, 1980, gives "NA".
        Assert.Equal("NA", Recalculated(Function() Container.getURLString(Backend("getFundamentalValue/MSFT/REVENUE/MRQ/1980/2"), True)))
        WithServerDown(Sub() Assert.Equal("NA", Recalculated(Function() Container.getURLString(Backend("getFundamentalValue/DOWN/REVENUE/MRQ/2023/2"), True))))
    End Sub

    <Fact>
    Public Sub StockReturnIsTheRatioOfTheClosesAndTheCloseLiesWithinTheDaysRange()
        Assert.StartsWith("Invalid License", CStr(Container.Close_Historical("MSFT", #3/28/2024#)))
        Assert.StartsWith("Invalid License", CStr(Container.StockReturnCustomDates("MSFT", #3/1/2024#, #3/28/2024#)))
        ' StockReturnModeSuffix is private, so it is fetched by reflection and invoked with a type
        ' and an annualized flag; CStr keeps a Nothing result as Nothing, which the assertion on
        ' "Gross" relies on.
        Dim suffix = Function(type As String, annualized As Object) CStr(GetType(Container).GetMethod("StockReturnModeSuffix", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {type, annualized}))

        ' Behind the checks: Close_Historical's and StockReturnCustomDates's requests.
        Dim price = Function(day As Date, field As String) Fetched(Backend($"Historical/MSFT/{day:yyyy-MM-dd}/{field}/No"))
        ' Close, Low and High for one day come from the same Historical request, differing only in
        ' the field segment.
        Dim close = CDbl(price(#3/28/2024#, "Close"))
        ' A day's close must lie within that day's low and high.
        Assert.InRange(close, CDbl(price(#3/28/2024#, "Low")), CDbl(price(#3/28/2024#, "High")))
        Dim stockReturn = Fetched(Backend("StockReturn/MSFT/2024-3-1/2024-3-28") & suffix("", False))
        ' The return is the ratio of the two closes less one, to three decimals: a later close of
        ' 420 over an earlier one of 400 gives 420 / 400 - 1 = 0.05.
        Assert.Equal(close / CDbl(price(#3/1/2024#, "Close")) - 1, CDbl(stockReturn), 3)

        ' With the annualized flag, "Price" adds the /annualized_price segment while "Gross" adds
        ' none.
        Assert.Equal("/annualized_price", suffix("Price", True))
        Assert.Null(suffix("Gross", True))
        ' The day asked for is a Saturday, which has no close, so the request gives "NA".
        Assert.Equal("NA", price(#3/30/2024#, "Close"))
    End Sub

    ' custom_dates_average sends its range in one segment, start^end.
    <Fact>
    Public Sub CustomDatesAverageIsTheMeanOfTheClosesInTheRange()
        ' Days 1 to 28 are fetched one by one; OfType(Of Double) drops the "NA" answers of days
        ' without trading, so the mean covers trading days only.
        Dim closes = Enumerable.Range(1, 28).Select(Function(d) Fetched(Backend($"Historical/AAPL/2024-03-{d:00}/Close/No"))).OfType(Of Double)()
        ' The backend's average over the same range must match that mean to two decimals.
        Assert.Equal(closes.Average(), CDbl(Fetched(Backend("mxls_db_query/historical/AAPL/close/average/2024-03-01^2024-03-28"))), 2)
    End Sub

    ' StrikeNext sends its strike code as ServerStrikeSpec writes it from the last price;
    ' ExpirationNext sends its offset as given.
    <Fact>
    Public Sub StrikeNextAndExpirationNextStepFromThePriceAndToday()
        ' The last price is fetched first because ServerStrikeSpec needs it to write each strike
        ' code.
        Dim last = CDbl(Fetched(Backend("get_LastPrice/AAPL")))
        Dim spec = Function(code As String) GetType(Container).GetMethod("ServerStrikeSpec", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {code, last})
        Dim strike = Function(code As String) CDbl(Fetched(Backend($"get_next_expiry_strike/AAPL/{spec(code)}/strike/0")))
        ' Offset 0 must be the first strike at or above the last price, -1 the one below it and 1
        ' the next one up: with a last of 251.3 and strikes every 5, that gives 250 < 251.3 <= 255
        ' < 260.
        Assert.True(strike("-1") < last AndAlso last <= strike("0") AndAlso strike("0") < strike("1"))
        Dim expiry = Function(offset As String) CDate(Fetched(Backend($"get_next_expiry_strike/AAPL/{offset}/expiry")))
        ' Expiry 0 falls today or later, and expiry 1 falls strictly after it.
        Assert.True(Date.Today <= expiry("0") AndAlso expiry("0") < expiry("1"))
    End Sub

    <Fact>
    Public Sub QuoteMediaSignsInAndItsQuoteBatchFillsTheCacheWithConsistentFigures()
        ' Options are loaded from storage and the DSQuoteMedia source is built on that same
        ' object; the test credentials are set on it after construction.
        Dim options = New ApplicationOptions()
        options.Load()
        Dim quoteMedia = New DSQuoteMedia(options, Threading.CancellationToken.None)
        options.QuoteMediaUser = "quotes"
        options.QuoteMediaPassword = "secret"
        Try
            Dim authUrl = options.QuoteMediaAuthenticationUrl
            ' Sign-in succeeds with the test credentials and fails with an empty user, or when the
            ' same path is sent to the closed port, where it returns False rather than throwing.
            Assert.True(QuoteMediaAuthenticationProvider.TryAuthenticate(options.QuoteMediaWebMasterId, "quotes", "secret", authUrl))
            Assert.False(QuoteMediaAuthenticationProvider.TryAuthenticate(options.QuoteMediaWebMasterId, "", "secret", authUrl))
            Assert.False(QuoteMediaAuthenticationProvider.TryAuthenticate(options.QuoteMediaWebMasterId, "quotes", "secret", Down & New Uri(authUrl).PathAndQuery))
            Assert.StartsWith("Invalid License", CStr(quoteMedia.RequestValue("last", "MSFT")))

            ' Behind the check: the refresh's batch of quotes, which fills the cache the cells read.
            For Each symbol In {"MSFT", "AAPL", "BAD!"}
                ' Each symbol, the unknown one included, is queued, and then one group call
                ' fetches the whole batch and reports success.
                quoteMedia.APICallWaitListAdd(symbol)
            Next
            Assert.True(quoteMedia.RunGroupCall())
            For Each symbol In {"MSFT", "AAPL"}
                Dim figure = Function(metric As String) CDbl(quoteMedia.GetFromCache(symbol, metric))
                ' Change must equal last less previous close to two decimals, and changepercent is
                ' a fraction: a last of 105 over a prevclose of 100 gives 0.05, not 5.
                Assert.Equal(figure("last") - figure("prevclose"), figure("change"), 2)
                Assert.Equal(figure("last") / figure("prevclose") - 1, figure("changepercent"), 3)
            Next
            ' The unknown symbol leaves no cache entry, so the lookup gives Nothing.
            Assert.Null(quoteMedia.GetFromCache("BAD!", "last"))
        Finally
            ' Credentials are cleared and the source is deactivated whatever the outcome, because
            ' later tests load the options afresh.
            options.QuoteMediaUser = ""
            options.QuoteMediaPassword = ""
            options.QuoteMediaIsActive = False
        End Try
    End Sub

    <Fact>
    Public Sub IntrinioDataPointsFillTheCacheAndItsHistoryComesAsATable()
        ' My.Settings is shared by the whole test run, so the user and password are saved here and
        ' restored in Finally.
        Dim settings = Global.NorriRia.My.MySettings.Default
        Dim user = settings.intrinio_username, password = settings.intrinio_password
        settings.intrinio_username = "tests"
        settings.intrinio_password = "secret"
        Try
            Dim intrinio = New DSIntrinio()
            ' Authenticate with no arguments uses the settings just set; with empty strings it
            ' fails.
            Assert.True(intrinio.Authenticate())
            Assert.False(intrinio.Authenticate("", ""))
            For Each symbol In {"MSFT", "AAPL", "BAD!"}
                intrinio.APICallWaitListAdd(symbol, "last_price")
            Next
            ' A second item for another symbol goes into the same batch, so one group call covers
            ' two items.
            intrinio.APICallWaitListAdd("IBM", "pe_ratio")
            Assert.True(intrinio.RunGroupCall())
            For Each pair In {({"MSFT", "last_price"}), ({"AAPL", "last_price"}), ({"IBM", "pe_ratio"})}
                ' Each cached value is checked against the data_point answer fetched directly with
                ' the source's own URL and credentials.
                Dim answer = JObject.Parse(Direct($"{intrinio.ApiUrl}data_point?identifier={pair(0)}&item={pair(1)}", intrinio.GetApiCredentials()))
                Assert.Equal(CDbl(answer("value")), CDbl(intrinio.GetFromCache(pair(0), pair(1))))
            Next
            ' Unlike the DSQuoteMedia cache, this one stores an unknown symbol as the text "na".
            Assert.Equal("na", intrinio.GetFromCache("BAD!", "last_price"))

            ' Named arguments follow the endpoint as name/value pairs, and the history comes back
            ' as a DataTable.
            Dim history = intrinio.GetList("historical_data", "identifier", "MSFT", "item", "close_price", "start_date", "2024-03-01", "end_date", "2024-03-28")
            Assert.Equal({"date", "value"}, history.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName))
            ' The requested range holds 20 weekdays, and the bounds allow up to two of them to
            ' have no row.
            Assert.InRange(history.Rows.Count, 18, 20)
            Assert.All(history.Rows.Cast(Of DataRow)(), Sub(row) Assert.True(CDbl(row("value")) > 0))

            ' Pointed at the closed port, the batch fails, yet the wait list is still emptied, so
            ' a failed batch is not left queued.
            intrinio.ApiUrl = Down
            intrinio.APICallWaitListAdd("MSFT", "last_price")
            Assert.False(intrinio.RunGroupCall())
            Assert.Empty(intrinio.APICallWaitList)
            ' When the request fails, GetList gives Nothing rather than an empty table.
            Assert.Null(intrinio.GetList("historical_data", "identifier", "MSFT", "item", "close_price"))
        Finally
            settings.intrinio_username = user
            settings.intrinio_password = password
        End Try
    End Sub

    <Fact>
    Public Sub IntrinioSignInLeavesNoConnectionToItsHostHeld()
        ' More sign-ins than the connections a host is allowed.
        Dim intrinio = New DSIntrinio()
        ' This makes one sign-in more than the per-host connection limit, so a sign-in that kept
        ' its connection would make a later one wait for a free slot; All stops at the first
        ' False.
        Assert.True(Enumerable.Range(0, ServicePointManager.DefaultConnectionLimit + 1).All(Function(i) intrinio.Authenticate("tests", "secret")))
    End Sub

    <Fact>
    Public Sub BarchartOptionHistoryWritesEachRecordAsARowOfItsValues()
        Assert.StartsWith("Invalid License", CStr(Container.Barchart_Option_History("AAPL")))

        ' Behind the check: its request, and a record's JSON values written below the active cell
        ' as it writes them; text, numbers and dates land as such.
        Dim url = System.Configuration.ConfigurationManager.AppSettings("NorriRia.BarchartOnDemandUrl") & "getEquityOptionsHistory.json?apikey=key&symbol=AAPL"
        ' Takes the first record of the "results" array, whose properties, in order, make up the
        ' row.
        Dim record = CType(JArray.Parse(JObject.Parse(Direct(url)).SelectToken("results").ToString)(0), JObject)
        ' A new workbook's active cell is A1, so offset 2 writes the record into row 3, one
        ' property per column.
        Dim excelApp = New Microsoft.Office.Interop.Excel.Application()
        excelApp.Workbooks.Add()
        Dim col = 1
        For Each rowcolname As KeyValuePair(Of String, JToken) In record
            excelApp.ActiveCell.Offset(2, col - 1).Value = rowcolname.Value
            col = col + 1
        Next
        Dim row = excelApp.ActiveCell.Offset(2, 0)
        ' The first three columns must hold the record's symbol, then "AAPL" and "Call", as text.
        Assert.Equal({CStr(record("symbol")), "AAPL", "Call"}, {row.Value, row.Offset(0, 1).Value, row.Offset(0, 2).Value})
        ' The fourth column holds the strike as a number and the sixth holds the date as a date,
        ' not as their JSON text.
        Assert.Equal(CDbl(record("strike")), row.Offset(0, 3).Value)
        Assert.Equal(CDate(record("date")), row.Offset(0, 5).Value)
    End Sub

    <Fact>
    Public Sub PortfolioMeasureIsPostedWithTheRangesWeightsAndAnInvalidPortfolioIsRefused()
        ' A two-column range, with symbols in the first column and weights in the second.
        Dim range = New Object(,) {{"AAPL", 0.6}, {"MSFT", 0.4}}
        Assert.StartsWith("Invalid License", CStr(XLLAnalyticsAdditionalModule.XLLContainer.SharpeRatio(range)))
        ' A row of symbols without weights gets equal weights summing to one, and symbols are
        ' upper-cased, so "msft" becomes MSFT.
        Assert.Equal(New Dictionary(Of String, Double) From {{"AAPL", 0.5}, {"MSFT", 0.5}}, GroupCalls.PortfolioDict(New Object(,) {{"AAPL", "msft"}}))
        ' One row of symbols and weights, pair by pair.
        Assert.Equal(New Dictionary(Of String, Double) From {{"AAPL", 0.6}, {"MSFT", 0.4}}, GroupCalls.PortfolioDict(New Object(,) {{"AAPL", 0.6, "MSFT", 0.4}}))

        ' Behind the check: SharpeRatio's request.
        Dim weights = GroupCalls.PortfolioDict(range)
        ' The column range gives the same weights as the one-row form above.
        Assert.Equal(New Dictionary(Of String, Double) From {{"AAPL", 0.6}, {"MSFT", 0.4}}, weights)
        ' PostAndGetValue posts the weights and reads the answer as a Double; the reference below
        ' posts the same JSON by hand to the full backend URL.
        Dim sharpe = GroupCalls.PostAndGetValue(Of Double)("portfolio/sharpe/12/0/dummy/dummy/dummy", weights)
        Using client As New WebClient()
            client.Headers(HttpRequestHeader.ContentType) = "application/json"
            Assert.Equal(Number(client.UploadString(Backend("portfolio/sharpe/12/0/dummy/dummy/dummy"), JsonConvert.SerializeObject(weights))), sharpe)
        End Using

        ' A portfolio the backend refuses and an unreachable backend both surface from the post as
        ' a WebException.
        Assert.ThrowsAny(Of WebException)(Function() GroupCalls.PostAndGetValue(Of Double)("portfolio/sharpe/12/0/dummy/dummy/dummy", New Dictionary(Of String, Double) From {{"BAD!", 1}}))
        WithServerDown(Sub() Assert.ThrowsAny(Of WebException)(Function() GroupCalls.PostAndGetValue(Of Double)("portfolio/sharpe/12/0/dummy/dummy/dummy", weights)))
    End Sub

    <Fact>
    Public Sub QuoteMediaPasswordStoredOnTheBackendIsRestoredForItsUserOnly()
        Dim options = New ApplicationOptions()
        options.Load()
        Dim storage = New QuoteMediaPasswordStorage(options)
        ' A password is stored for one user and read back intact for that user, / and + included;
        ' a user with nothing stored gets an empty string.
        storage.StoreUserPasswordToCloud("vendor-tests@example.com", "s3cret/Pa55+")
        Assert.Equal("s3cret/Pa55+", storage.GetUserPasswordFromCloud("vendor-tests@example.com"))
        Assert.Equal("", storage.GetUserPasswordFromCloud("nobody@example.com"))
    End Sub

End Class

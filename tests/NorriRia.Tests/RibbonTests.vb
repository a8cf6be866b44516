Imports AddinExpress.MSO
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The ribbon's jobs (class AddinModule), loaded into the Excel stand-in as the host loads it, with
' the local data stand-in for the vendors. The licence is always refused, so a licence-gated job
' is tried from the code just behind its check.
<Collection("DataServer")>
Public Class RibbonTests

    Private Shared ReadOnly Settings As Global.NorriRia.My.MySettings = Global.NorriRia.My.MySettings.Default

    ''' <summary>Starts Excel, loads the add-in and then adds one workbook as the host does, runs
    ''' the test and closes Excel.</summary>
    Friend Shared Sub WithAddin(test As Action(Of Excel.Application, ADXHost, AddinModule))
        Dim app As New Excel.Application()
        Dim host As New ADXHost(app)
        Try
            Dim addin = CType(host.LoadAddin(GetType(AddinModule)), AddinModule)
            app.Workbooks.Add()
            test(app, host, addin)
        Finally
            host.Shutdown()
        End Try
    End Sub

    ''' <summary>Runs action, pressing the default button of each modal dialog (a message or an
    ''' input box) that it opens, or closing one that has none (and each message box, to cancel it,
    ''' with cancelMessages); gives the message boxes' texts.</summary>
    Friend Shared Function AcceptingDialogs(action As Action, Optional cancelMessages As Boolean = False) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Windows.Forms.Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Windows.Forms.Application.OpenForms.OfType(Of Windows.Forms.Form)().Where(Function(f) f.Modal).ToList()
                                           If dialog.GetType().Name = "MessageBoxForm" Then texts.Add(CStr(dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dialog)))
                                           If dialog.AcceptButton IsNot Nothing AndAlso Not (cancelMessages AndAlso dialog.GetType().Name = "MessageBoxForm") Then dialog.AcceptButton.PerformClick() Else dialog.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return texts
    End Function

    <Fact>
    Public Sub AddinStartsWithItsRibbonAndDataSellers()
        WithAddin(Sub(app, host, addin)
                      Dim shown = host.RibbonControls(True).Select(Function(c) c.Name).ToList()
                      Assert.Contains("mxlsChatGpt", shown)
                      Assert.Contains("AdxRibbonBtnClearCache", shown)
                      Assert.DoesNotContain("AdxRibbonButton182", shown)
                      Assert.Same(addin, AddinModule.CurrentInstance)
                      Assert.Same(app, addin.ExcelApp)
                      Assert.Equal(New DataSeller() {publicvars.QuoteMedia, publicvars.Intrinio}, publicvars.DataSellers.ToArray())
                      Assert.True(publicvars.AsyncCacheFileLoaded)
                      Assert.False(Settings.guser)
                  End Sub)
    End Sub

    ' Under Mono a Save writes each setting never assigned as empty: start-up keeps the defaults.
    <Fact>
    Public Sub SettingsKeepTheirDefaultsAfterStartUpAndASave()
        WithAddin(Sub(app, host, addin)
                      Settings.Save()
                      Settings.Reload()
                      Assert.Equal("1", Settings.result_location)
                  End Sub)
    End Sub

    <Fact>
    Public Sub LicenseInformationOpensAndTellsThereIsNoLicence()
        WithAddin(Sub(app, host, addin)
                      Assert.True(host.Click("btLicense_OnClick"))
                      Dim form = Windows.Forms.Application.OpenForms.OfType(Of license_information_new)().Single()
                      Try
                          Assert.Equal("No license information found", form.LabelControl1.Text)
                          Assert.Equal("No Active Subscription Found", form.LabelControl6.Text)
                      Finally
                          form.Close()
                      End Try
                  End Sub)
    End Sub

    ' Apply License checks the published client version first, then refuses a made-up code.
    <Fact>
    Public Sub ApplyLicenseRefusesAMadeUpCode()
        WithAddin(Sub(app, host, addin)
                      Assert.True(host.Click("AdxRibbonButton16"))
                      Dim form = Windows.Forms.Application.OpenForms.OfType(Of ApplyLicense)().Single()
                      Try
                          form.TextEdit1.Text = "MADE-UP-CODE"
                          Assert.Contains("This licence code is not valid.", AcceptingDialogs(AddressOf form.SimpleButton1.PerformClick))
                      Finally
                          If Not form.IsDisposed Then form.Close()
                      End Try
                  End Sub)
    End Sub

    <Fact>
    Public Sub PopularFunctionButtonWritesItsSampleFormula()
        WithAddin(Sub(app, host, addin)
                      app.ActiveSheet.Range("C3").Select()
                      Assert.True(host.Click("btnPopularLastPrice"))
                      Assert.Equal("=Last(""MSFT"")", app.ActiveSheet.Range("C3").Formula)
                      Assert.True(host.Click("btnKeyRatioReturnOnAssets"))
                      Assert.Equal("=ReturnOnAssets(""MSFT"")", app.ActiveSheet.Range("C3").Formula)
                      Assert.True(host.Click("btnKeyRatioReturnOnCapital"))
                      Assert.Equal("=ReturnOnCapital(""MSFT"")", app.ActiveSheet.Range("C3").Formula)
                      Assert.True(host.Click("btnIndicatorMACSignal"))
                      Assert.Equal("=TechnicalIndicator(""MSFT"",""MACDSIGNAL"")", app.ActiveSheet.Range("C3").Formula)
                  End Sub)
    End Sub

    <Fact>
    Public Sub CreateExampleAddsAStockDataSheetUnderAFreeName()
        WithAddin(Sub(app, host, addin)
                      host.LoadXll(GetType(XLLModule1))
                      Assert.True(host.Click("AdxRibbonBtnCreateExample"))
                      Assert.True(host.Click("AdxRibbonBtnCreateExample"))
                      Dim names = app.ActiveWorkbook.Worksheets.Cast(Of Excel.Worksheet)().Select(Function(s) CStr(s.Name)).ToList()
                      Assert.Contains("Stock Data", names)
                      Assert.Contains("Stock Data 1", names)
                      Dim sheet = CType(app.ActiveWorkbook.Worksheets("Stock Data"), Excel.Worksheet)
                      Assert.Equal("Symbol", sheet.Range("A1").Value)
                      Assert.Equal("Daily Volatility", sheet.Range("H1").Value)
                      Assert.Equal("MSFT", sheet.Range("A2").Value)
                      Assert.Equal("JNJ", sheet.Range("A20").Value)
                      Assert.StartsWith("=LAST(", CStr(sheet.Range("C2").Formula))
                      ' =NAME(R2C1), written in R1C1 notation, reads A2's symbol: the licence check answers.
                      Assert.Equal("=NAME($A$2)", sheet.Range("B2").Formula)
                      Assert.StartsWith("Invalid License", CStr(sheet.Range("B2").Value))
                  End Sub)
    End Sub

    ' Historical prices, option chains, statements and the data utilities all end in
    ' get_url_value1: the vendor's CSV written where DownloadedDataPlacement says.
    <Fact>
    Public Sub DownloadWritesTheVendorTableToANewSheetOrBelowTheSelection()
        WithAddin(Sub(app, host, addin)
                      Dim first = CType(app.ActiveSheet, Excel.Worksheet)
                      first.Range("B2").Value = "aapl"
                      first.Range("B3").Value = "MSFT"
                      first.Range("B2:B3").Select()
                      Dim url = publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & genericitems.CleanListOfStocks()
                      Assert.EndsWith("/AAPL+MSFT", url)

                      Settings.DownloadedDataPlacement = "Sheet"
                      addin.get_url_value1(url, True, "Daily Prices")
                      Dim added = CType(app.ActiveSheet, Excel.Worksheet)
                      Assert.NotSame(first, added)
                      Assert.Equal({"Date", "AAPL", "MSFT"}, {added.Range("A1").Value, added.Range("B1").Value, added.Range("C1").Value})
                      Assert.True(CDbl(added.Range("B2").Value) > 0)
                      Assert.NotNull(added.Range("A200").Value)

                      first.Activate()
                      first.Range("B2:B3").Select()
                      Settings.DownloadedDataPlacement = "Selection"
                      addin.get_url_value1(url)
                      Assert.Equal("Date", first.Range("C4").Value)
                      Assert.Equal("MSFT", first.Range("E4").Value)
                      Assert.True(CDbl(first.Range("E5").Value) > 0)
                  End Sub)
    End Sub

    ' The quick charts (MakeReadyMadeChart, codes 1 and 2) draw a series for each selected ticker.
    <Fact>
    Public Sub QuickChartDrawsASeriesForEachSelectedTicker()
        WithAddin(Sub(app, host, addin)
                      app.ActiveSheet.Range("B2").Value = "AAPL"
                      app.ActiveSheet.Range("B3").Value = "MSFT"
                      app.ActiveSheet.Range("B2:B3").Select()
                      Using canvas As New chart_canvas With {.chart_Type_Val = "2"}
                          canvas.Show()
                          Dim chart As Object = canvas.SplitContainer1.Panel2.Controls(1)
                          Assert.Equal(2, CInt(chart.Series.Count))
                      End Using
                      ' Three years of a one-letter ticker: its "-Close" column alone gets a series.
                      app.ActiveSheet.Range("B2").Value = "F"
                      app.ActiveSheet.Range("B2").Select()
                      Using canvas As New chart_canvas With {.chart_Type_Val = "3"}
                          AcceptingDialogs(AddressOf canvas.Show)
                          Dim chart = CType(canvas.SplitContainer1.Panel2.Controls(1), DevExpress.XtraCharts.ChartControl)
                          Assert.Equal({"F-Close"}, chart.Series.Cast(Of DevExpress.XtraCharts.Series)().Select(Function(x) x.Name))
                      End Using
                  End Sub)
    End Sub

    ' The candle chart's overlay (frm_line_chart shows the candles in frm_candle_chart) adds the
    ' selected series, titled by the cell above it, when the pane is not asked for.
    <Fact>
    Public Sub CandleChartOverlaysTheSelectedSeries()
        WithAddin(Sub(app, host, addin)
                      Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                      sheet.Range("B1").Value = "SMA"
                      For i = 0 To 19
                          sheet.Cells(i + 2, 2).Value = 100.0 + i
                      Next
                      sheet.Range("B2:B21").Select()
                      Dim ask = Settings.cdlPanelAsk
                      Settings.cdlPanelAsk = False
                      Try
                          Using candles As New frm_candle_chart
                              Dim prices As New DevExpress.XtraCharts.Series("Stock Prices", DevExpress.XtraCharts.ViewType.CandleStick)
                              For i = 0 To 19
                                  prices.Points.Add(New DevExpress.XtraCharts.SeriesPoint(#1/2/2024#.AddDays(i), New Double() {99, 102, 100, 101}))
                              Next
                              Dim chart As New DevExpress.XtraCharts.ChartControl
                              chart.Series.Add(prices)
                              candles.SplitContainer1.Panel2.Controls.Add(chart)
                              candles.Show()
                              AcceptingDialogs(AddressOf candles.AToolStripMenuItem.PerformClick)
                              Assert.Equal(2, chart.Series.Count)
                              Assert.Equal("SMA", chart.Series(1).Name)
                          End Using
                      Finally
                          Settings.cdlPanelAsk = ask
                      End Try
                  End Sub)
    End Sub

    ' Last 30 Trading Days (AdxRibbonButton6) asks for the last 30 days of the selected symbols.
    <Fact>
    Public Sub LastThirtyTradingDaysWritesThirtyRows()
        WithAddin(Sub(app, host, addin)
                      app.ActiveSheet.Range("B2").Value = "AAPL"
                      app.ActiveSheet.Range("B2").Select()
                      Settings.DownloadedDataPlacement = "Sheet"
                      addin.get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & genericitems.CleanListOfStocks() & "/30", True, "Daily Prices")
                      Assert.Equal(31, CInt(app.ActiveSheet.Range("A1").End(Excel.XlDirection.xlDown).Row))
                  End Sub)
    End Sub

    ' Run Indicator Groups (frm_grouprun -> RunMultipleIndicators) asks for the ranges, stores them
    ' in the settings and runs each indicator on them with its default values; the results go in
    ' the first free columns of the row.
    <Fact>
    Public Sub IndicatorsOnThePriceRangeGoInTheNextFreeColumns()
        WithAddin(Sub(app, host, addin)
                      Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                      Dim closes = Enumerable.Range(0, 40).Select(Function(i) 100.0 + i Mod 7 - i / 4).ToArray()
                      For i = 0 To 39
                          sheet.Cells(i + 2, 1).Value = closes(i) - 1
                          sheet.Cells(i + 2, 2).Value = closes(i) + 2
                          sheet.Cells(i + 2, 3).Value = closes(i) - 2
                          sheet.Cells(i + 2, 4).Value = closes(i)
                          sheet.Cells(i + 2, 5).Value = 1000 + i
                      Next
                      Settings.OHLCDataRange = "$A$2:$D$41"
                      Settings.VolumeDataRange = "$E$2:$E$41"
                      Settings.DataSheetName = sheet.Name
                      Settings.ResultCellSheet = sheet.Name
                      addin.SetupEnvForMulti()

                      addin.PlaceTechResultMulti(sheet.Range("A2"), addin.SMA1(), 1, "Simple Moving Average")
                      addin.PlaceTechResultMulti(sheet.Range("A2"), addin.BBANDS1(), 3, "Upper Band", "Middle Band", "Lower Band")

                      Assert.Equal({"Simple Moving Average", "Upper Band", "Middle Band", "Lower Band"},
                                   {sheet.Range("F1").Value, sheet.Range("G1").Value, sheet.Range("H1").Value, sheet.Range("I1").Value})
                      ' The newest row is on top: its 30-day average, 11 values in all for 40 rows.
                      Assert.Equal(closes.Take(30).Average(), CDbl(sheet.Range("F2").Value), 6)
                      Assert.Equal(closes.Skip(10).Take(30).Average(), CDbl(sheet.Range("F12").Value), 6)
                      Assert.Null(sheet.Range("F13").Value)
                      Assert.Equal(closes.Take(5).Average(), CDbl(sheet.Range("H2").Value), 6)
                      Assert.True(CDbl(sheet.Range("G2").Value) > CDbl(sheet.Range("H2").Value))
                      Assert.True(CDbl(sheet.Range("I2").Value) < CDbl(sheet.Range("H2").Value))
                  End Sub)
    End Sub

    ' Run Indicator Groups writes both series of a two-series indicator, each under its label.
    <Fact>
    Public Sub IndicatorGroupsWriteBothSeriesOfStochasticAndThePhasor()
        WithAddin(Sub(app, host, addin)
                      Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                      For i = 0 To 39
                          sheet.Range("A" & (i + 2) & ":D" & (i + 2)).Value = New Double() {100 + i Mod 7, 103 + i Mod 7, 98 + i Mod 5, 101 + i Mod 3}
                      Next
                      ' Each of the three prompts (prices, volume, result cell) is answered with the selection.
                      sheet.Range("A2:D41").Select()
                      AcceptingDialogs(Sub() addin.RunMultipleIndicators({"Stochastic", "Hilbert Transform - Phasor Components"}))
                      Assert.Equal({"Slow K", "Slow D", "In Phase", "Quadrature"},
                                   {sheet.Range("E1").Value, sheet.Range("F1").Value, sheet.Range("G1").Value, sheet.Range("H1").Value})
                      Assert.IsType(Of Double)(sheet.Range("F2").Value)
                      Assert.IsType(Of Double)(sheet.Range("H2").Value)
                  End Sub)
    End Sub

    ' The pattern report asks for the prices, then for one result cell, and writes a row per
    ' pattern with its count.
    <Fact>
    Public Sub PatternReportCountsEachPatternOnItsOwnRow()
        WithAddin(Sub(app, host, addin)
                      Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                      For i = 0 To 39
                          sheet.Range("A" & (i + 2) & ":D" & (i + 2)).Value = New Double() {100 + i Mod 7, 103 + i Mod 7, 98 + i Mod 5, 101 + i Mod 3}
                      Next
                      ' Newest on top: two white candles side by side above a gap; lower down, a white
                      ' candle closing on its high above a lower shadow, a closing marubozu only.
                      sheet.Range("A20:D20").Value = New Double() {100, 106, 99, 106}
                      sheet.Range("A5:D7").Value = New Double(,) {{104.2, 106, 103.5, 105.3}, {104, 106, 103.5, 105}, {100, 102, 98, 101}}
                      sheet.Range("A2:D41").Select()
                      Using timer As New Windows.Forms.Timer With {.Interval = 200}
                          AddHandler timer.Tick, Sub()
                                                     For Each dialog In Windows.Forms.Application.OpenForms.OfType(Of Windows.Forms.Form)().Where(Function(f) f.Modal).ToList()
                                                         If dialog.Controls(0).Text.StartsWith("Select only one cell") Then dialog.Controls(1).Text = "F2"
                                                         If dialog.AcceptButton IsNot Nothing Then dialog.AcceptButton.PerformClick() Else dialog.Close()
                                                     Next
                                                 End Sub
                          timer.Start()
                          addin.PatternReport()
                      End Using
                      Dim names = Enumerable.Range(1, 80).Select(Function(r) CStr(sheet.Cells(r, 6).Value)).ToList()
                      Dim count = Function(name As String) CInt(sheet.Cells(names.IndexOf(name) + 1, 7).Value)
                      Assert.Equal(addin.CountNonZeros(addin.HaramiPattern()), count("Harami Pattern"))
                      Assert.Equal(addin.CountNonZeros(addin.HaramiCross()), count("Harami Cross Pattern"))
                      Assert.NotEqual(count("Harami Pattern"), count("Harami Cross Pattern"))
                      Assert.Equal(addin.CountNonZeros(addin.UpSideLine()), count("Up/Down-gap side-by-side white lines"))
                      Assert.NotEqual(0, count("Up/Down-gap side-by-side white lines"))
                      Assert.Equal(addin.CountNonZeros(addin.ClosingMarubozu()), count("Closing Marubozu"))
                      Assert.NotEqual(count("Marubozu"), count("Closing Marubozu"))
                      ' Run Indicator Groups writes the same three patterns' own values, from E2 where the report was.
                      sheet.Range("F1:G80").ClearContents()
                      sheet.Range("A2:D41").Select()
                      AcceptingDialogs(Sub() addin.RunMultipleIndicators({"Closing Marubozu", "Harami Cross Pattern", "Up/Down-gap side-by-side white lines"}))
                      Dim column = Function(c As String) Enumerable.Range(2, 40).Count(Function(r) TypeOf sheet.Range(c & r).Value Is Double AndAlso CDbl(sheet.Range(c & r).Value) <> 0)
                      Assert.Equal({addin.CountNonZeros(addin.ClosingMarubozu()), addin.CountNonZeros(addin.UpSideLine()), addin.CountNonZeros(addin.HaramiCross())}, {column("E"), column("F"), column("G")})
                  End Sub)
    End Sub

    ' The screeners read the vendor's CSV into a typed table before frm_screener shows it.
    <Fact>
    Public Sub ScreenerDataComesTypedAndAMissingFileGivesAnEmptyTable()
        WithAddin(Sub(app, host, addin)
                      Dim url = Configuration.ConfigurationManager.AppSettings("NorriRia.ScreenerDataUrl") & "fundamental_screener_data.csv"
                      Dim data = addin.get_url_value_data_table_withProperDataType(url)
                      Assert.True(data.Rows.Count > 10)
                      Assert.Equal(GetType(String), data.Columns("Symbol").DataType)
                      Assert.Equal(GetType(Double), data.Columns("Price").DataType)
                      Assert.True(CDbl(data.Rows(0)("Price")) > 0)

                      ' Send to Excel, placed at the cell that the input box gives, which holds text.
                      publicvars.screenerData = data
                      Settings.DownloadedDataPlacement = "Ask"
                      app.ActiveSheet.Range("F2").Value = "Results"
                      app.ActiveSheet.Range("F2").Select()
                      Using form As New frm_screener()
                          form.Show()
                          AcceptingDialogs(AddressOf form.SendToExcelButton.PerformClick)
                      End Using
                      Settings.DownloadedDataPlacement = "Sheet"
                      Assert.Equal("Symbol", app.ActiveSheet.Range("F2").Value)

                      Dim missing = addin.get_url_value_data_table_withProperDataType(url & ".none")
                      Assert.Equal(0, missing.Columns.Count)
                      ' A file of one row: that row is also the sample the columns are typed from.
                      Dim one = addin.get_url_value_data_table_withProperDataType(publicvars.mainurlforapisetting & "OptionPricing/AAPL")
                      Assert.Equal("AAPL", one.Rows.Cast(Of DataRow)().Single()("Symbol"))
                  End Sub)
    End Sub

End Class

Imports System.IO
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports Newtonsoft.Json.Linq
Imports NorriRia.Common.NorriRia.Common.CloudStorage
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' Test helper: Excel's part for the add-in's panes and RTD server: the Excel stand-in's Application,
' the add-in loaded into it by the framework stand-in's host as Excel loads it (its start creates
' publicvars.QuoteMedia), then a workbook, and the add-in's release after the tests.
Public Class ExcelWithAddinFixture
    Implements IDisposable

    Public ReadOnly Application As New Excel.Application()
    Public ReadOnly Host As ADXHost

    Public Sub New()
        Host = New ADXHost(Application)
        Host.LoadAddin(GetType(AddinModule))
        Application.Workbooks.Add()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Shutdown()
    End Sub
End Class

' The settings dialog, the AI pane and the RTD server with the QuoteMedia stream behind it, as the
' add-in joins them. The licence is refused, so the streaming that the add-in's start runs only when
' it is licensed is started here from the code just behind that check.
<Collection("DataServer")>
Public Class FormsAndRtdTests
    Implements IClassFixture(Of ExcelWithAddinFixture)

    Private Const RtdServer = "NorriRia.norriRiartd"
    Private ReadOnly _excel As ExcelWithAddinFixture

    Public Sub New(excel As ExcelWithAddinFixture)
        _excel = excel
    End Sub

    Private Shared ReadOnly Property OptionsFile As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorriRia", "appsettings.json")
        End Get
    End Property

    ''' <summary>Asks again until the answer satisfies done, for at most the given seconds.</summary>
    Private Shared Function WaitFor(ask As Func(Of Object), done As Func(Of Object, Boolean), seconds As Integer) As Object
        Dim deadline = Date.UtcNow.AddSeconds(seconds)
        Dim value = ask()
        While Not done(value) AndAlso Date.UtcNow < deadline
            Threading.Thread.Sleep(250)
            value = ask()
        End While
        Return value
    End Function

    <Fact>
    Public Sub SettingsDialogSavesTheRealTimeChoiceToTheOptionsFileAndShowsItWhenOpenedAgain()
        ' The Barchart module loads the options file when it is first used: first used inside the
        ' dialog's handler, it reloads the file over the choice being saved. Here it is in use
        ' before the dialog opens, as after any Barchart job.
        Dim before As Boolean = Barchart.RTDIsActive
        Dim options = New ApplicationOptions()
        options.Load()
        Try
            Using dialog = New frm_app_settings(options, New QuoteMediaPasswordStorage(options))
                dialog.Show()
                Assert.Equal(before, dialog.CheckEdit_Barchart_RTD.Checked)
                ' What a click sets (under Mono, setting Checked raises no CheckStateChanged).
                dialog.CheckEdit_Barchart_RTD.CheckState = If(before, CheckState.Unchecked, CheckState.Checked)
            End Using
            Assert.Equal(Not before, CBool(JObject.Parse(File.ReadAllText(OptionsFile))("BarChartUseRealTime")))

            options.BarChartUseRealTime = before
            Dim reopened = New ApplicationOptions()
            reopened.Load()
            Using dialog = New frm_app_settings(reopened, New QuoteMediaPasswordStorage(reopened))
                dialog.Show()
                Assert.Equal(Not before, dialog.CheckEdit_Barchart_RTD.Checked)
                dialog.CheckEdit_Barchart_RTD.CheckState = If(before, CheckState.Checked, CheckState.Unchecked)
            End Using
        Finally
            If options.BarChartUseRealTime <> before Then
                options.BarChartUseRealTime = before
                options.Save()
            End If
        End Try
    End Sub

    <Fact>
    Public Sub AiPaneAnswersThePagesCallsWithTheSelectedCellsAndKeepsTheKeyItIsGiven()
        Dim sheet As Excel.Worksheet = _excel.Application.ActiveSheet
        sheet.Range("B2").Value2 = "Symbol"
        sheet.Range("C2").Value2 = "Last"
        sheet.Range("B3").Value2 = "MSFT"
        sheet.Range("C3").Value2 = 412.5
        sheet.Range("D2").Value2 = "Name"
        sheet.Range("D3").Value2 = "Macy's ""M"" Inc"
        sheet.Range("B2:D3").Select()
        Dim options = New ApplicationOptions()
        options.Load()
        Dim savedKey = options.ChatGPTApiKey
        Try
            Dim pane = CType(AddinModule.CurrentInstance.AdxExcelTaskPanesCollectionItemChatGpt.TaskPaneInstance, ChatgptTaskPane)
            pane.Show()

            Dim json = JObject.Parse(CStr(pane.WebView1.InvokeJSExtension("GetActiveRangeData")))
            Assert.Equal({"Symbol", "Last", "Name", "MSFT", "412.5", "Macy's ""M"" Inc"}, json("data").SelectMany(Function(row) row.Values(Of String)()).ToArray())
            For Each pageCall In {"GetWholeSheetData", "GetUsedRangeData"}
                json = JObject.Parse(CStr(pane.WebView1.InvokeJSExtension(pageCall)))
                Assert.Contains("Macy's ""M"" Inc", json("data").SelectMany(Function(row) row.Values(Of String)()))
            Next

            pane.WebView1.InvokeJSExtension("saveOpenAIKey", "sk-test-123")
            Dim reloaded = New ApplicationOptions()
            reloaded.Load()
            Assert.Equal("sk-test-123", reloaded.ChatGPTApiKey)
            pane.WebView1.InvokeJSExtension("excelChatWrapperReady")
            Assert.Contains(pane.WebView1.QueuedScripts, Function(script) script.Contains("setOpenAIKey_Wrapper('sk-test-123')"))
            ' A range picked, then a large one whose warning is cancelled: the page's context is
            ' cleared, not left on the first range.
            RibbonTests.AcceptingDialogs(Sub() pane.WebView1.InvokeJSExtension("selectRange"))
            Assert.Contains("B2:D3", pane.WebView1.QueuedScripts.Last())
            sheet.Range("A1:Z500").Select()
            RibbonTests.AcceptingDialogs(Sub() pane.WebView1.InvokeJSExtension("selectRange"), cancelMessages:=True)
            Assert.EndsWith("updateExcelContext_Wrapper(null, null);", pane.WebView1.QueuedScripts.Last())
        Finally
            options.ChatGPTApiKey = savedKey
            options.Save()
        End Try
    End Sub

    ' The option screener's strike filters and its Send to Excel, on a chain of AAPL calls shaped as
    ' the screener action builds it, with the last price at 100.
    <Fact>
    Public Sub OptionScreenerKeepsTheChosenStrikesAndSendsThemToTheSelection()
        Dim table As New DataTable()
        For Each name In {"symbolstring", "callput", "expirydate", "Underlying", "Spread", "type", "lastquotedatetime", "bid", "ask"}
            table.Columns.Add(name, GetType(String))
        Next
        For Each name In {"strike", "UnderlyingPrice", "last", "delta", "gamma", "theta", "rho", "vega", "contractvolume"}
            table.Columns.Add(name, GetType(Double))
        Next
        For Each strike In {80.0, 90.0, 95.0, 97.5, 100.0, 105.0, 110.0, 120.0}
            table.Rows.Add($"@AAPL  250117C{strike * 1000:00000000}", "Call", "2025-01-17", "AAPL", "0.05", "STAN", "", "1.2", "1.3", strike, 100.0, 1.25, 0.5, 0.02, -0.05, 0.01, 0.1, 10.0)
        Next
        table.Rows.Add("@AAPL  250221C00200000", "Call", "2025-02-21", "AAPL", "0.05", "STAN", "", "1.2", "1.3", 200.0, 100.0, 1.25, 0.5, 0.02, -0.05, 0.01, 0.1, 10.0)
        Dim columnTypes = publicvars.columnTypeDict
        Dim settings = NorriRia.My.MySettings.Default
        Dim warn = settings.qm_show_data_replace_warning, placement = settings.DownloadedDataPlacement, culture = Threading.Thread.CurrentThread.CurrentCulture
        publicvars.columnTypeDict = table.Columns.Cast(Of DataColumn)().ToDictionary(Function(c) c.ColumnName, Function(c) c.DataType)
        Try
            Using form = New frm_screener_options(table, New Dictionary(Of String, Double) From {{"AAPL", 100.0}})
                form.Show()
                Dim strikes = Function() Enumerable.Range(0, form.GridView1.DataRowCount).Select(Function(i) CDbl(form.GridView1.GetRowCellValue(i, "strike"))).OrderBy(Function(x) x).ToArray()
                ' The expiry chosen in its list: only its contracts are left.
                form.dd_expirydates.SetEditValue(New Date(2025, 2, 21).ToString("MMMM dd, yyyy"))
                Assert.Equal({200.0}, strikes())
                form.dd_expirydates.SetEditValue("")
                ' Money is Any: the strike terms alone make the filter.
                form.StrikeComboBoxEdit.SelectedIndex = NearestStrikeType.TwoStrikeAboveUnderlyingPrice
                Assert.Equal({105.0, 110.0}, strikes())
                Assert.DoesNotContain("()", form.GridView1.ActiveFilter.NonColumnFilter)
                ' Custom with 5% on either side: the strikes from 95 to 105.
                form.StrikeComboBoxEdit.SelectedIndex = NearestStrikeType.Custom
                form.txtminprice.Text = "5"
                form.txtmaxprice.Text = "5"
                form.btnCustomResult.PerformClick()
                Assert.Equal({95.0, 97.5, 100.0, 105.0}, strikes())
                Assert.DoesNotContain("()", form.GridView1.ActiveFilter.NonColumnFilter)
                ' A cleared box applies no range; a decimal percentage is kept as typed.
                form.txtminprice.Text = ""
                form.btnCustomResult.PerformClick()
                Assert.Equal({95.0, 97.5, 100.0, 105.0}, strikes())
                form.txtminprice.Text = "4.6"
                form.txtmaxprice.Text = "10"
                form.btnCustomResult.PerformClick()
                Assert.Equal({90.0, 95.0, 97.5, 100.0}, strikes())

                ' With the replace warning turned off, the rows go below the selection unasked.
                settings.qm_show_data_replace_warning = False
                settings.DownloadedDataPlacement = "Selection"
                Dim sheet As Excel.Worksheet = _excel.Application.ActiveSheet
                sheet.Range("H20").Select()
                form.SendToExcelButton.PerformClick()
                Assert.Equal("callput", sheet.Range("I21").Value2)
                Assert.StartsWith("=QM_CallPut(", CStr(sheet.Range("I24").Formula))
                Assert.Null(sheet.Range("I26").Value2)

                ' Under a comma-decimal culture a fractional strike still makes a valid filter.
                Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
                form.StrikeComboBoxEdit.SelectedIndex = NearestStrikeType.OneStrikeBelowUnderlyingPrice
                Assert.Equal({97.5}, strikes())
            End Using
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
            publicvars.columnTypeDict = columnTypes
            settings.qm_show_data_replace_warning = warn
            settings.DownloadedDataPlacement = placement
        End Try
    End Sub

    <Fact>
    Public Sub OpenAiTestConnectionReturnsAfterTheChatEndpointAnswers()
        Dim options = New ApplicationOptions()
        options.Load()
        Dim savedKey = options.ChatGPTApiKey
        options.ChatGPTApiKey = "sk-test-123"
        ' Settings > OpenAI > Test Connection on a window thread of its own, as in Excel; the test
        ' closes the message box that tells the outcome.
        Dim ui = New Threading.Thread(Sub()
                                          Using dialog = New frm_app_settings(options, New QuoteMediaPasswordStorage(options))
                                              dialog.Show()
                                              dialog.OpenAITabControl.SelectedTabPage = dialog.XtraTabPage3
                                              dialog.Chatgpt_TestConnection_Btn.PerformClick()
                                          End Using
                                      End Sub) With {.IsBackground = True}
        Try
            ui.SetApartmentState(Threading.ApartmentState.STA)
            ui.Start()
            Dim box = CType(WaitFor(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm"), Function(f) f IsNot Nothing, 30), Form)
            box?.Invoke(Sub() box.Close())
            Assert.True(ui.Join(30000))
        Finally
            options.ChatGPTApiKey = savedKey
            options.Save()
        End Try
    End Sub

    <Fact>
    Public Sub QuoteMediaStreamFillsTheCacheThatTheRtdServerAnswersFrom()
        Dim options = New ApplicationOptions()
        options.Load()
        options.QuoteMediaUser = "streamer"
        options.QuoteMediaPassword = "secret"
        options.QuoteMediaWebMasterId = "102926"
        options.QuoteMediaIsActive = True
        Dim quoteMedia = publicvars.QuoteMedia
        Try
            ' A stream silent for six minutes: the cell shows the lost connection (the refresh that
            ' follows asks for a licence).
            publicvars.qmTimeOfLastMessage = Date.Now.AddMinutes(-6)
            Dim lost As Object = Nothing
            RibbonTests.AcceptingDialogs(Sub() lost = _excel.Host.Rtd(RtdServer, "", {"RealTime", "MSFT", "LAST", "1"}))
            Assert.Equal("Connection Lost", lost)
            publicvars.qmTimeOfLastMessage = Nothing
            publicvars.QuoteMedia = Nothing
            Assert.Equal("QuoteMedia service is down", _excel.Host.Rtd(RtdServer, "", {"RealTime", "MSFT", "LAST", "1"}))
            publicvars.QuoteMedia = quoteMedia
            ' A formula asks before the symbol streams: the symbol is queued and the cell waits.
            Assert.Equal("Please Refresh", _excel.Host.Rtd(RtdServer, "", {"RealTime", "msft", "last", "1"}))
            Assert.True(quoteMedia.IsRTDSymbolQueued("MSFT"))

            quoteMedia.StartStreaming()
            Dim last = WaitFor(Function() quoteMedia.GetLast("MSFT"), Function(v) v IsNot Nothing, 30)
            Assert.Equal(SymbolStatus.Online, quoteMedia.GetRtdSymbolStatus("MSFT"))
            Assert.True(CDbl(last) > 0)

            Dim cell = _excel.Host.Rtd(RtdServer, "", {"RealTime", "MSFT", "LAST", "1"})
            Assert.IsType(Of Double)(cell)
            Assert.Equal(CDbl(quoteMedia.RTDCacheGet("MSFT", "LAST")), CDbl(cell))
            ' QM_Stream_Bid's metric, behind its licence check, comes from the same stream.
            Assert.IsType(Of Double)(_excel.Host.Rtd(RtdServer, "", {"RealTime", "MSFT", "BIDPRICE", "1"}))
            ' The indicator topic reaches the RTI engine, whose series the stream feeds.
            Dim status = WaitFor(Function() _excel.Host.Rtd(RtdServer, "", {"RealTimeIndicator", RtiEngine.BuildTopic("status", "MSFT", 3, 1, "", "", "")}),
                                 Function(v) CStr(v).Contains("streaming, last trade"), 10)
            Assert.Contains("streaming, last trade", CStr(status))
            ' The Barchart indicator topic is served too: a symbol its feed has not sent is "NA".
            Assert.Equal("NA", _excel.Host.Rtd(RtdServer, "", {"RealTimeTech", "ZZZZ", "RSI", "14"}))
        Finally
            publicvars.QuoteMedia = quoteMedia
            quoteMedia.StopStreaming()
            ' The last message time left behind would make later RealTime cells report a lost
            ' connection once it is five minutes old.
            Threading.Thread.Sleep(1000)
            publicvars.qmTimeOfLastMessage = Nothing
            options.QuoteMediaIsActive = False
            options.QuoteMediaUser = ""
            options.QuoteMediaPassword = ""
        End Try
    End Sub

    ' The post's text (Send Tweet, StockTwits) joins the cells chosen in its input box.
    <Fact>
    Public Sub PostTextJoinsTheChosenCells()
        Dim sheet As Excel.Worksheet = _excel.Application.ActiveSheet
        sheet.Range("E2").Value2 = "Breakout watch:"
        sheet.Range("F2").Value2 = "AAPL"
        sheet.Range("E2:F2").Select()
        Using form As New frm_text_social()
            RibbonTests.AcceptingDialogs(Sub() form.Show())
            Assert.Equal("Breakout watch:AAPL", form.test_to_post.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BarchartSnapshotReadAsRtLastReadsItGivesTheStreamedLast()
        Dim realTime As Boolean = Barchart.RTDIsActive
        Dim options = New ApplicationOptions()
        options.BarChartUser = "user"
        options.BarChartPassword = "secret"
        Try
            options.BarChartUseRealTime = True
            Barchart.ConnectBarchart()
            Barchart.LoadBarChartSymbol("AAPL")
            Barchart.RefreshBarchartSymbols()
            Dim streamed = WaitFor(Function() _excel.Host.Rtd(RtdServer, "", {"RealTime", "AAPL", "LAST", ""}), Function(v) TypeOf v Is Double, 10)
            options.BarChartUseRealTime = False
            Barchart.BarchartNormalLoadDataFromUrl("AAPL")
            ' rt_Last, behind its licence check, divides the snapshot's value by 100.
            Assert.Equal(1.0, CDbl(Barchart.returnbarchartvalue("AAPL", "LAST")) / 100 / CDbl(streamed), 2)
        Finally
            If Barchart.ddfClient IsNot Nothing Then Barchart.ddfClient.Symbols = ""
            Barchart.DisconnectBarchart()
            options.BarChartUseRealTime = realTime
            options.BarChartUser = ""
            options.BarChartPassword = ""
        End Try
    End Sub

    <Fact>
    Public Sub QuoteMediaRefusesEmptyCredentials()
        Dim options = New ApplicationOptions()
        options.Load()
        options.QuoteMediaUser = ""
        options.QuoteMediaPassword = ""
        Try
            Assert.False(publicvars.QuoteMedia.ValidateCredentials("", "secret", "102926"))
            Assert.False(publicvars.QuoteMedia.ValidateCredentials("user", "", "102926"))
            Assert.Null(publicvars.QuoteMedia.GetSessionId(forceNew:=True))
            Assert.True(publicvars.QuoteMedia.ValidateCredentials("user", "secret", "102926"))
        Finally
            QouteMediaAuthenticationProviderShareSidDecorator.GetInstance(Nothing, Nothing).ForgetBackoff()
        End Try
    End Sub
End Class

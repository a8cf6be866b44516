' Implements the add-in's ribbon-button handlers, a timer-driven status-bar message, global
' exception routing and shutdown cleanup. Most fundamentals and quote buttons follow the same
' sequence: check the subscribed license type, check the active cell or selection, then either
' open a web address or fetch data through get_url_value1 with Excel alerts turned off. The timer
' tick shares _lastAsyncStatusMsg and _asyncStatusShown with itself across ticks, so the status
' bar is written only when its text changes and is released once. All exception sources are routed
' to HandleExceptions, which logs to file. Shutdown runs in two stages: AddinBeginShutdown stops
' timers and saves the cache, and AddinFinalize then cancels background work and stops streaming.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Data.Common
Imports System.Net
Imports System.Runtime.CompilerServices
Imports TAEngineExtensions
Imports TALib
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports NorriRia.blp.XL
Imports System.Web


Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Async refresh status"

    ''' <summary>
    ''' Called on each timer tick to mirror publicvars.AsyncFetchRemaining in the Excel status bar.
    ''' For example, 3 pending fetches produce "NorriRia: updating market data (3 pending)...". The
    ''' same count on the next tick writes nothing. When the count reaches 0, the bar is released
    ''' once.
    ''' </summary>
    Private Sub AsyncStatusTimer_Tick(sender As Object, e As EventArgs)
        Try
            ' While RefreshingData is set, the tick changes nothing; the status is picked up again
            ' on a later tick.
            If RefreshingData Then Return
            Dim pending As Integer = publicvars.AsyncFetchRemaining
            Dim msg As String = Nothing
            If pending > 0 Then
                msg = "NorriRia: updating market data (" & pending & " pending)..."
            End If
            If msg IsNot Nothing Then
                ' Comparing with the last message written avoids rewriting an identical status bar
                ' text on every tick.
                If msg <> _lastAsyncStatusMsg Then
                    ExcelApp.StatusBar = msg
                    _lastAsyncStatusMsg = msg
                    _asyncStatusShown = True
                End If
            ElseIf _asyncStatusShown Then
                ' Assigning False to Excel's StatusBar hands the bar back to Excel's own messages.
                ' The two fields are reset so the next pending count is shown again.
                ExcelApp.StatusBar = False
                _lastAsyncStatusMsg = Nothing
                _asyncStatusShown = False
            End If
        Catch

        End Try
    End Sub
#End Region


    ''' <summary>
    ''' The name is matched as a case-sensitive substring of each running process name, not as an
    ''' exact name. For example, "calc" also matches any process whose name contains "calc".
    ''' </summary>
    Public Function IsProcessOpen(name As String) As Boolean
        For Each clsProcess As Process In Process.GetProcesses()
            If clsProcess.ProcessName.Contains(name) Then
                Return True
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' GetProcessesByName matches the process name exactly, without an extension. Only the first
    ''' match is brought forward, and then an Enter keystroke is sent to it.
    ''' </summary>
    Public Sub FocusWindow(ByVal ProcessName As String)
        Dim MyProcess As Process =
            Process.GetProcessesByName(ProcessName).FirstOrDefault
        Dim NP As Process = Process.GetProcessesByName("notepad").FirstOrDefault
        ' This parses as (MyProcess Is Nothing) = False, so the block runs only when a matching
        ' process was found.
        If MyProcess Is Nothing = False Then
            Dim n As Long

            If NP IsNot Nothing Then
                n = GetDlgCtrlID(NP.MainWindowHandle)
            End If
            SetForegroundWindow(MyProcess.MainWindowHandle)

            ' In SendKeys syntax "~" is the Enter key. SendWait blocks until the keystroke has
            ' been processed.
            SendKeys.SendWait("~")
        End If

    End Sub


    ''' <summary>
    ''' Downloads an image as bytes, turns them into an image with byteArrayToImage, and pastes it
    ''' at the active cell. Any failure, including a download error, is shown to the user as a
    ''' message box.
    ''' </summary>
    Private Sub AdxRibbonButton192_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Dim wClient As New System.Net.WebClient
        Try

            Dim mybytearray As Byte()
            mybytearray = wClient.DownloadData("http://ds.vendor.example/plot.png")
            Dim w, h As Integer

            w = 195
            h = 102

            ' Clear the clipboard so we are sure there is no cut image and 
            ' then set the Data Object for to our image
            Clipboard.Clear()
            ' The True argument keeps the image on the clipboard after the add-in is unloaded.
            Clipboard.SetDataObject(byteArrayToImage(mybytearray), True)

            ' Now simply Paste the image
            ExcelApp.ActiveSheet.Paste(ExcelApp.ActiveCell, byteArrayToImage(mybytearray))
            ExcelApp.ActiveCell.Select()

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' The URL is passed as the file name of a new process, so the system opens it with whatever
    ''' handler is registered for that address.
    ''' </summary>
    Private Sub RedirectUrl(url As String)
        Dim _Process As New Process()
        Dim _ProcessStartInfo As New ProcessStartInfo(url)
        _Process.StartInfo = _ProcessStartInfo
        _Process.Start()
    End Sub

    ''' <summary>
    ''' Opens an online quote page for one symbol. It needs license Type2 and exactly one unique
    ''' symbol in the cleaned stock list, counted with "+" as the separator.
    ''' </summary>
    Private Sub sl_qm_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles sl_qm.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        ' A count of 0 and a count above 1 are each rejected below with their own message before
        ' any URL is built.
        Dim numSymbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If numSymbols > 1 Then
            MsgBox("Only one symbol at a time")
            Return
        End If

        If numSymbols = 0 Then
            MsgBox("No symbol is found in active cell")
            Return
        End If

        ' The cleaned list is appended to the query string as it is, without URL encoding.
        Dim url = "https://www.quotemedia.com/portal/quote?qm_symbol=" + genericitems.CleanListOfStocks()
        RedirectUrl(url)
    End Sub

    ''' <summary>
    ''' Works the same way as sl_qm_OnClick, but the single symbol becomes a path segment of a
    ''' different quote site.
    ''' </summary>
    Private Sub AdxRibbonButton176_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles sl_bc.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim numSymbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If numSymbols > 1 Then
            MsgBox("Only one symbol at a time")
            Return
        End If

        If numSymbols = 0 Then
            MsgBox("No symbol is found in active cell")
            Return
        End If

        Dim url = "https://www.barchart.com/stocks/quotes/" + genericitems.CleanListOfStocks()
        RedirectUrl(url)
    End Sub

    ''' <summary>
    ''' Requires license Type3, loads the fundamental screener CSV into a typed DataTable, and opens
    ''' the screener form.
    ''' </summary>
    Private Sub AdxRibbonButton176_OnClick_2(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton176.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim dt As New DataTable
        ' If the NorriRia.ScreenerDataUrl app setting is absent, If() falls back to the built-in
        ' base address. Any configured value must end with "/" because the file name is appended
        ' directly.
        Dim url = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ScreenerDataUrl"), "https://data.vendor.example/") & "fundamental_screener_data.csv"
        dt = CurrentInstance.get_url_value_data_table_withProperDataType(url)
        ' The shared screenerID and screenerData are assigned before the form is constructed and
        ' shown.
        screenerID = 0
        screenerData = dt

        Dim frm = New frm_screener()
        frm.Show()

    End Sub


    Private Sub mxlsSearchAndHelp_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles mxlsSearchAndHelp.OnClick
        ' The help hub: function search, FAQs and server status, as the button's tip says.
        Call New NorriRia.Forms.frm_user_help().Show()
    End Sub

    Private Sub AddinModule_OnError(e As ADXErrorEventArgs) Handles Me.OnError
        ' The inner exception is passed on, or the error itself when there is no inner exception.
        ' The error is marked handled either way.
        HandleExceptions(Me, If(e.ADXError.InnerException, e.ADXError))
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Dispatcher.CurrentDispatcher is the dispatcher of the calling thread, so the two dispatcher
    ''' hooks only cover exceptions on the thread that runs this method.
    ''' </summary>
    Private Sub AddExceptionHandler()
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf HandleDomainExceptions
        AddHandler System.Windows.Threading.Dispatcher.CurrentDispatcher.UnhandledException, AddressOf HandleDispatcherExceptions
        AddHandler System.Windows.Threading.Dispatcher.CurrentDispatcher.UnhandledExceptionFilter, AddressOf HandleDispatcherFilterExceptions
        AddHandler System.Windows.Forms.Application.ThreadException, AddressOf HandleThreadExceptions
    End Sub
    Private Sub HandleDomainExceptions(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' ExceptionObject is typed Object, so DirectCast throws if the runtime reports something
        ' that is not an Exception.
        HandleExceptions(sender, DirectCast(e.ExceptionObject, Exception))
    End Sub
    Private Sub HandleDispatcherExceptions(ByVal sender As Object, ByVal e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
        HandleExceptions(sender, e.Exception)
        ' Marking the exception handled stops the dispatcher from rethrowing it after it has been
        ' logged.
        e.Handled = True
    End Sub
    Private Sub HandleDispatcherFilterExceptions(ByVal sender As Object, ByVal e As System.Windows.Threading.DispatcherUnhandledExceptionFilterEventArgs)
        HandleExceptions(sender, e.Exception)
        ' RequestCatch = True lets the dispatcher catch the exception and raise its
        ' UnhandledException event, which then reaches HandleDispatcherExceptions.
        e.RequestCatch = True
    End Sub
    Private Sub HandleThreadExceptions(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        HandleExceptions(sender, e.Exception)
    End Sub
    ''' <summary>
    ''' Every exception route above ends here. A null exception is ignored and any other exception
    ''' is written to the log file with no extra message.
    ''' </summary>
    Private Sub HandleExceptions(ByVal sender As Object, ByVal ex As Exception)
        If ex Is Nothing Then
            Return
        End If
        Logging.LogMessageToFile(ex, Nothing)
    End Sub

    ''' <summary>
    ''' Requires license Type2 before opening the date picker form.
    ''' </summary>
    Private Sub NorriRiaHistoricalAdxRibbonButton_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles NorriRiaHistoricalAdxRibbonButton.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim frm = New frm_date_picker()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Runs after AddinBeginShutdown. Cancellation is signalled first, then the bar store is shut
    ''' down, then streaming is stopped if a streaming object exists. All three steps sit in one
    ''' Try, so an exception in an earlier step skips the later ones silently.
    ''' </summary>
    Private Sub AddinModule_AddinFinalize(sender As Object, e As EventArgs) Handles Me.AddinFinalize

        Try
            _cancellationTokenSource.Cancel()
            RtiBarStore.Shutdown()
            If publicvars.QuoteMedia IsNot Nothing Then
                publicvars.QuoteMedia.StopStreaming()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each step has its own Try, so a failure while stopping the async timers still lets the cache
    ''' be saved to file.
    ''' </summary>
    Private Sub AddinModule_AddinBeginShutdown(sender As Object, e As EventArgs) Handles Me.AddinBeginShutdown

        Try
            StopAsyncTimers()
        Catch ex As Exception
        End Try
        Try
            publicvars.mycache.SaveToFile()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AdxRibbonButton_Download_Function_List_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton_Download_Function_List.OnClick
        System.Diagnostics.Process.Start("https://www.vendor.example/functions")
    End Sub

    ''' <summary>
    ''' This handler and OptionScreenerBtn_OnClick do the same thing: each click builds a new
    ''' RunOptionScreenerAction and runs it.
    ''' </summary>
    Private Sub AdxRibbonButtonOptionScreener_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonOptionScreener.OnClick
        Dim action = New RunOptionScreenerAction()
        action.Run()
    End Sub
    Private Sub OptionScreenerBtn_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles OptionScreenerBtn.OnClick
        Dim action = New RunOptionScreenerAction()
        action.Run()
    End Sub

    Private Sub AdxRibbonButton192_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton192.OnClick
        System.Diagnostics.Process.Start("https://www.vendor.example/contact-us/")
    End Sub

    Private Sub InsertOptionSymbolConvertFunction(ByVal button As ADXRibbonButton, brokerCode As String)
        Try
            Dim cell = CurrentInstance.ExcelApp.ActiveCell
            ' {0} takes the function name and {1} takes the broker code; the sample symbol literal
            ' is always the same.
            cell.Formula = String.Format("={0}(""@MSFT  210723P00252500"",, ""{1}"")", "OptionSymbolConvert", brokerCode)
            cell.FunctionWizard()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Each conversion handler below is wired to three ribbon buttons and differs only in the
    ''' broker code it passes. The sender is handed over as the ADXRibbonButton parameter through an
    ''' implicit conversion.
    ''' </summary>
    Private Sub AdxRibbonButtonToQMOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToQMOption.OnClick _
        , AdxRibbonButton195.OnClick _
        , AdxRibbonButton219.OnClick
        InsertOptionSymbolConvertFunction(sender, "QM")
    End Sub

    Private Sub AdxRibbonButtonToYFOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToYFOption.OnClick _
        , AdxRibbonButton196.OnClick _
        , AdxRibbonButton220.OnClick
        InsertOptionSymbolConvertFunction(sender, "YF")
    End Sub
    Private Sub AdxRibbonButtonToCSOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToCSOption.OnClick _
        , AdxRibbonButton197.OnClick _
        , AdxRibbonButton221.OnClick
        InsertOptionSymbolConvertFunction(sender, "CS")
    End Sub

    Private Sub AdxRibbonButtonToTSOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToTSOption.OnClick _
        , AdxRibbonButton198.OnClick _
        , AdxRibbonButton222.OnClick
        InsertOptionSymbolConvertFunction(sender, "TS")
    End Sub

    Private Sub AdxRibbonButtonToESOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToESOption.OnClick _
        , AdxRibbonButton199.OnClick _
        , AdxRibbonButton223.OnClick
        InsertOptionSymbolConvertFunction(sender, "ES")
    End Sub

    Private Sub AdxRibbonButtonToTDAOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToTDAOption.OnClick _
        , AdxRibbonButton200.OnClick _
        , AdxRibbonButton224.OnClick
        ' The code passed here is "TD", which is not the same as the TDA in the handler's name.
        InsertOptionSymbolConvertFunction(sender, "TD")
    End Sub

    Private Sub AdxRibbonButtonToETOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToETOption.OnClick _
        , AdxRibbonButton201.OnClick _
        , AdxRibbonButton225.OnClick
        InsertOptionSymbolConvertFunction(sender, "ET")
    End Sub

    Private Sub AdxRibbonButtonToMSOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToMSOption.OnClick _
        , AdxRibbonButton202.OnClick _
        , AdxRibbonButton226.OnClick
        InsertOptionSymbolConvertFunction(sender, "MS")
    End Sub

    Private Sub AdxRibbonButtonToIBOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToIBOption.OnClick _
        , AdxRibbonButton203.OnClick _
        , AdxRibbonButton227.OnClick
        InsertOptionSymbolConvertFunction(sender, "IB")
    End Sub

    Private Sub AdxRibbonButtonToToSOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToToSOption.OnClick _
        , AdxRibbonButton204.OnClick _
        , AdxRibbonButton228.OnClick
        ' This handler passes a three-letter code, "TOS"; the others pass two letters.
        InsertOptionSymbolConvertFunction(sender, "TOS")
    End Sub

    Private Sub AdxRibbonButtonToBCOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToBCOption.OnClick _
        , AdxRibbonButton205.OnClick _
        , AdxRibbonButton229.OnClick
        InsertOptionSymbolConvertFunction(sender, "BC")
    End Sub

    ''' <summary>
    ''' Cancels showing the pane unless it is visible and its RegionState equals the value 1 cast to
    ''' ADXRegionState.
    ''' </summary>
    Private Sub AddinModule_OnTaskPaneBeforeShow(sender As Object, e As ADXTaskPaneShowEventArgs) Handles Me.OnTaskPaneBeforeShow
        Dim taskPane = CType(sender, ADXExcelTaskPane)
        e.Cancel = Not taskPane.Visible OrElse taskPane.RegionState <> CType(1, ADXRegionState)
    End Sub

    Private Sub AdxRibbonButtonToONOption_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonToONOption.OnClick _
        , AdxRibbonButton206.OnClick _
        , AdxRibbonButton230.OnClick
        InsertOptionSymbolConvertFunction(sender, "ON")
    End Sub

    Private Sub AdxRibbonButton193_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton193.OnClick _
        , AdxRibbonButton207.OnClick _
        , AdxRibbonButton231.OnClick
        InsertOptionSymbolConvertFunction(sender, "TR")
    End Sub

    ''' <summary>
    ''' This and the four handlers after it share a pattern: license Type4, a single non-numeric,
    ''' non-blank selected cell, and a valid user setting. After those checks, the symbol is fetched
    ''' from mainurlforapisetting plus "&lt;section&gt;/&lt;symbol&gt;/y". For a cell holding AAPL,
    ''' this request is mainurlforapisetting &amp; "IncomeStatement/AAPL/y".
    ''' </summary>
    Private Sub AdxRibbonBtnIncomeStatementAnnually_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonBtnIncomeStatementAnnually.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        ' This check runs first, so a cell holding a number is refused before the user setting is
        ' checked. A multi-cell selection yields an array here, which is not numeric, so it is
        ' left to the count check.
        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' In this handler and the balance-sheet handler the user-setting check runs before the
        ' cell-count check. The other three run the count check first.
        Dim isValid As Boolean = CheckUserSetting()
        If Not isValid Then
            Exit Sub
        End If


        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' A blank cell is caught here, after the count check has already limited the selection to
        ' one cell.
        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ' Alerts are off while the data is fetched and are turned back on afterwards.
        ExcelApp.DisplayAlerts = False

        ' Get data
        Try
            get_url_value1(mainurlforapisetting & "IncomeStatement/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Finally
            ExcelApp.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' Same checks and fetch as the income-statement handler, with the BalanceSheet section.
    ''' </summary>
    Private Sub AdxRibbonBtnBalanceSheetAnnually_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonBtnBalanceSheetAnnually.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim isValid As Boolean = CheckUserSetting()
        If Not isValid Then
            Exit Sub
        End If

        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ExcelApp.DisplayAlerts = False

        ' Get data
        Try
            get_url_value1(mainurlforapisetting & "BalanceSheet/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Finally
            ExcelApp.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' Same fetch as the handlers above with the CashFlow section. Here the one-cell check runs
    ''' before CheckUserSetting.
    ''' </summary>
    Private Sub AdxRibbonBtnCashFlowAnnually_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonBtnCashFlowAnnually.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim isValid As Boolean = CheckUserSetting()
        If Not isValid Then
            Exit Sub
        End If

        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ExcelApp.DisplayAlerts = False

        ' Get data
        Try
            get_url_value1(mainurlforapisetting & "CashFlow/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Finally
            ExcelApp.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' Same as the cash-flow handler, with the KeyRatios section in the request.
    ''' </summary>
    Private Sub AdxRibbonBtnKeyRatiosAnnually_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonBtnKeyRatiosAnnually.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim isValid As Boolean = CheckUserSetting()
        If Not isValid Then
            Exit Sub
        End If

        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ExcelApp.DisplayAlerts = False

        ' Get data
        Try
            get_url_value1(mainurlforapisetting & "KeyRatios/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Finally
            ExcelApp.DisplayAlerts = True
        End Try

    End Sub

    ''' <summary>
    ''' Same as the cash-flow handler, with the AllFundamental section in the request.
    ''' </summary>
    Private Sub AdxRibbonBtnAllFundamentalDataAnnually_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonBtnAllFundamentalDataAnnually.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim isValid As Boolean = CheckUserSetting()
        If Not isValid Then
            Exit Sub
        End If

        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ExcelApp.DisplayAlerts = False

        ' Get data
        Try
            get_url_value1(mainurlforapisetting & "AllFundamental/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.OkOnly + MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Finally
            ' Alerts come back on whether the fetch succeeded or the catch exited early.
            ExcelApp.DisplayAlerts = True
        End Try

    End Sub
End Class

' Ribbon handlers put an option-chain worksheet formula next to a chosen symbol, and the add-in
' module handles the messages sent to it. Each option-chain handler checks the license and needs
' exactly one symbol in the cleaned stock list and an active QuoteMedia subscription. It then
' writes a formula one row down and one column right of the active cell. OnSendMessage sends
' message codes to code that writes queued arrays into sheets, pastes a copied chart, or requests
' a debounced CalculateFull. The recalc path shares _asyncRecalcTimer, _asyncRecalcRetries and
' _asyncShuttingDown: RequestAsyncRecalc restarts the timer and its tick recalculates or retries;
' once StopAsyncTimers sets the shutdown flag, later requests and ticks return without work.
Imports System.Net.Http
Imports RestSharp
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports QuoteMedia.Utility.Http
Imports System.Threading
Imports QuoteMedia.Streamer.Client
Imports Microsoft.Office.Interop.Excel
Imports QuoteMedia
Imports System.Timers
Imports QuoteMedia.Utility.ToStringExtensions


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ' Async recalc timer — debounces the CalculateFull request posted from a worker callback.
    ' Retry debt: how many consecutive ticks CalculateFull has been refused by Excel
    ' (e.g. busy dialog, cell-edit mode, RTD rtdUpdate in flight).

    ' Workbook-level "refreshing data from web service..." status timer for async UDFs.


#Region " Option Chain Code "


    ' ---------------------------------------- At The Money Chain ----------------------------------

    Private Sub AdxRibbonButton177_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton177.OnClick, AdxRibbonBtnOptionChainAtTheMoney.OnClick, AdxRibbonButton209.OnClick

        ' Three ribbon controls are bound to this handler through Handles, so each runs the same
        ' flow. The license check comes first, so an unlicensed user sees only the message box and
        ' nothing in Excel changes.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return

        End If

        Dim stockList As Boolean = False

        ' The count only gates the action, and exactly one symbol is required. The symbol that
        ' goes into the formula is read from the active cell further down, not from this list.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            ' With more than one symbol, the handler shows a message and falls through to End Sub;
            ' DisplayAlerts is never touched on this path.
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                ' With zero symbols, the handler returns before any Excel setting is changed.
                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range
            ' DisplayAlerts is saved and then turned off. The Finally block below restores it on
            ' every exit from the Try, including the early Return when no subscription is found.
            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    ' A Return inside the Try still runs the Finally, so DisplayAlerts goes back
                    ' to its saved value even on this path.
                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    ' The value is read before the selection moves. An empty cell gives Nothing,
                    ' which concatenates as an empty string and yields a formula with "" as its
                    ' argument; a numeric cell value is converted to text.
                    stockSymbol = ExcelApp.ActiveCell.Value

                    ' The selection moves one row down and one column right, and the formula goes
                    ' into that new active cell: a symbol in B2 puts the formula in C3,
                    ' overwriting whatever was there.
                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' The symbol is embedded as a quoted string literal: a cell holding IBM
                    ' produces =QM_GetOptionChainAtTheMoney("IBM").
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainAtTheMoney(""" & stockSymbol & """)"

                Catch ex As Exception
                    ' Failures are only logged, with no message to the user. The selection may
                    ' already have moved by the time an error occurs.
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ' The restore has its own Try so that a failure here is swallowed and cannot
                    ' replace an exception already leaving the outer Try.
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try


        End If

    End Sub

    ' ---------------------------------------- In The Money Chain ----------------------------------

    Private Sub AdxRibbonButton178_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton178.OnClick, AdxRibbonBtnOptionChainInTheMoney.OnClick, AdxRibbonButton211.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        ' Same gating as the at-the-money handler: one symbol is required, and the formula
        ' argument still comes from the active cell.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Only the function name differs from the at-the-money flow: a symbol in D4
                    ' puts =QM_GetOptionChainInTheMoney with that symbol into E5.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainInTheMoney(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try

        End If
    End Sub

    ' ---------------------------------------- Out Of The Money Chain ----------------------------------

    Private Sub AdxRibbonButton179_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton179.OnClick, AdxRibbonBtnOptionChainOutOfTheMoney.OnClick, AdxRibbonButton212.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        ' Zero symbols returns early and more than one symbol shows a message; both happen before
        ' DisplayAlerts is changed.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")

        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Same placement rule as the other chain handlers, writing
                    ' QM_GetOptionChainOutOfTheMoney one row down and one column right of the
                    ' symbol cell.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainOutOfTheMoney(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try

        End If

    End Sub

    ' ---------------------------------------- Month Chain ----------------------------------

    Private Sub AdxRibbonButton180_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton180.OnClick, AdxRibbonBtnOptionChainMonthlies.OnClick, AdxRibbonButton213.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        ' Same single-symbol gate and the same three bound ribbon controls pattern as the handlers
        ' above.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")

        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainMonthlies; a symbol in A1 puts the formula in B2.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainMonthlies(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If
    End Sub

    ' ---------------------------------------- Week Chain ----------------------------------

    Private Sub AdxRibbonButton181_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton181.OnClick, AdxRibbonBtnOptionChainWeeklies.OnClick, AdxRibbonButton214.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        ' Same license, symbol-count and subscription checks, in the same order, as the other
        ' chain handlers.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainWeeklies next to the symbol; any error is logged and
                    ' the saved DisplayAlerts value is restored.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainWeeklies(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If
    End Sub

    ' ---------------------------------------- Quarterlies Chain ----------------------------------

    Private Sub AdxRibbonButton188_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton188.OnClick, AdxRibbonBtnOptionChainQuarterlies.OnClick, AdxRibbonButton215.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return
            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainQuarterlies, using the same offset and the same
                    ' quoting of the cell value.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainQuarterlies(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If
    End Sub

    ' ---------------------------------------- Near Term Chain ----------------------------------

    Private Sub AdxRibbonButton189_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton189.OnClick, AdxRibbonBtnOptionChainNearTerm.OnClick, AdxRibbonButton216.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainNearTerm into the cell one row down and one column
                    ' right of the symbol.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainNearTerm(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If
    End Sub

    ' ---------------------------------------- Active Chain ----------------------------------

    Private Sub AdxRibbonButton190_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton190.OnClick, AdxRibbonBtnOptionChainActive.OnClick, AdxRibbonButton217.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")

        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainActive; if the cell above-left is empty, the formula
                    ' argument is an empty string.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainActive(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If

    End Sub

    ' ---------------------------------------- Structured Products Chain ----------------------------------

    Private Sub AdxRibbonButton191_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton191.OnClick, AdxRibbonBtnOptionChainStructured.OnClick, AdxRibbonButton218.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
            Return
        End If

        Dim stockList As Boolean = False

        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
        Else

            If symbolCount = 0 Then

                MsgBox("No stocks To Call")
                Return

            End If

            Dim myRange As Microsoft.Office.Interop.Excel.Range


            Dim displayAlertsStatus = ExcelApp.DisplayAlerts
            ExcelApp.DisplayAlerts = False

            Try
                ' check if QuoteMedia subscription is active
                If publicvars.QuoteMedia.IsActive = False Then

                    MsgBox("No Quotemedia Subscription found.", MsgBoxStyle.Information)
                    Return
                End If

                Try

                    Dim stockSymbol As String

                    stockSymbol = ExcelApp.ActiveCell.Value

                    ExcelApp.ActiveCell.Offset(1, 1).Select()
                    ' Writes QM_GetOptionChainStructured, using the same flow as the other chain
                    ' handlers.
                    ExcelApp.ActiveCell.FormulaR1C1 = "=QM_GetOptionChainStructured(""" & stockSymbol & """)"

                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                End Try


            Finally

                Try
                    ExcelApp.DisplayAlerts = displayAlertsStatus
                Catch
                End Try
            End Try
        End If
    End Sub

#End Region



    Public Sub printPubVarDataToExcel()

        ' Errors outside the per-entry handler, such as an error while enumerating the keys, are
        ' swallowed here without being logged.
        Try


            Dim theObject As New Object
            ' Each key is an anchor cell. GetLength is called late-bound on the value, so a value
            ' that is not a two-dimensional array throws inside the per-entry Try and is logged.
            For Each k As Microsoft.Office.Interop.Excel.Range In publicvars.dataToPutfromFunction.Keys

                Try
                    theObject = publicvars.dataToPutfromFunction(k)
                    ' Data lands two rows below the anchor, sized from the array's dimension
                    ' lengths. A 3-by-4 array anchored at B5 fills B7:E9, which is B7 extended by
                    ' 2 rows and 3 columns.
                    Dim xr As Microsoft.Office.Interop.Excel.Range = k.Offset(2, 0)
                    ' The range is taken from the anchor cell's own worksheet. If the write fails,
                    ' this entry throws and is logged.
                    k.Worksheet.Range(xr, xr.Offset(theObject.getLength(0) - 1, theObject.getLength(1) - 1)).Value = theObject

                Catch ex As Exception
                    ' A failed entry is only logged, and the loop moves on to the next anchor.
                    Logging.LogMessageToFile(ex)

                End Try

            Next

            ' The queue is cleared after the loop, so entries that failed to write are discarded
            ' rather than retried on the next 9999 message.
            publicvars.dataToPutfromFunction.Clear()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub printClipChartToExcel()
        Try
            ' Pastes whatever the clipboard holds onto the active sheet at the active cell, so the
            ' chart must already be on the clipboard when message 9998 is handled.
            ExcelApp.ActiveSheet.Paste(ExcelApp.ActiveCell)
            ' Pasting a chart or picture leaves the pasted object selected; reselecting the active
            ' cell moves the selection back to the grid.
            ExcelApp.ActiveCell.Select()
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        End Try

    End Sub

    Private Sub AddinModule_OnSendMessage(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXSendMessageEventArgs) Handles Me.OnSendMessage

        'put object values from functions into excel
        If e.Message = 9998 Then  ' print charts copied to excel 
            ' Sheet writes, pastes and recalcs are routed through this event instead of being done
            ' where the message was sent. This keeps the Excel object calls in the add-in module's
            ' own handler.
            printClipChartToExcel()
        End If

        If e.Message = 9999 Then  ' print out all items waiting in dataToPutfromFunction
            ' One 9999 message writes everything queued so far, so several queued results are all
            ' written in a single pass.
            printPubVarDataToExcel()
        End If

        ' Async UDF completion: debounced CalculateFull. Each request restarts the
        ' debounce window; one CalculateFull runs when things settle.
        If e.Message = BackgroundFetchWorker.MSG_ASYNC_RECALC Then
            ' The three codes are tested separately rather than with ElseIf, and a message
            ' matching none of them is ignored.
            RequestAsyncRecalc()
        End If
    End Sub

    Private Sub RequestAsyncRecalc()
        Try
            ' Checked first, so no timer is created or restarted after StopAsyncTimers has run;
            ' nothing in this code clears the flag.
            If _asyncShuttingDown Then Return
            If _asyncRecalcTimer Is Nothing Then
                _asyncRecalcTimer = New System.Windows.Forms.Timer()
                ' The interval is fixed when the timer is created and has a 50 ms floor: a setting
                ' of 20 gives 50 and 300 gives 300. Later changes to AsyncRecalcDebounceMs do not
                ' reach an existing timer.
                _asyncRecalcTimer.Interval = Math.Max(50, publicvars.AsyncRecalcDebounceMs)
                AddHandler _asyncRecalcTimer.Tick, AddressOf AsyncRecalcTimer_Tick
            End If
            ' Each new request starts a fresh retry streak, so the log threshold in the tick
            ' counts refusals since the latest request.
            _asyncRecalcRetries = 0
            ' Stop followed by Start restarts the countdown. With a 300 ms interval, requests at
            ' 0, 100 and 200 ms produce a single tick at about 500 ms.
            _asyncRecalcTimer.Stop()
            _asyncRecalcTimer.Start()
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        End Try
    End Sub

    Private Sub AsyncRecalcTimer_Tick(sender As Object, e As EventArgs)
        Try
            If _asyncShuttingDown OrElse _asyncRecalcTimer Is Nothing Then Return
            ' The timer is stopped on entry so it acts as a one-shot; each path that wants another
            ' attempt restarts it explicitly.
            _asyncRecalcTimer.Stop()
            ' With no Excel application object, the timer stays stopped and the pending recalc is
            ' dropped until the next RequestAsyncRecalc.
            If ExcelApp Is Nothing Then Return

            If RefreshingData Then
                ' While RefreshingData is set, the recalc is put off one full interval at a time,
                ' and the wait does not count as a retry.
                _asyncRecalcTimer.Start()
                Return
            End If

            Try
                ' CalculateFull recalculates every formula in all open workbooks, not only the
                ' cells marked dirty.
                ExcelApp.CalculateFull()
                ' Success resets the counter, so a later refusal starts counting from one.
                _asyncRecalcRetries = 0
            Catch rejEx As Exception
                ' Excel refused (busy, cell in edit mode, WorksheetFunction call in
                ' flight, or RTD conversation being absorbed). Try again on the next tick.
                _asyncRecalcRetries += 1
                ' The equality test logs once per streak: with a threshold of 10, the 10th
                ' consecutive refusal is logged and the 11th onward are not. A threshold of 0 or
                ' below never matches, because the counter is at least 1 here.
                If _asyncRecalcRetries = publicvars.AsyncRecalcLogAfterRetries Then
                    Logging.LogMessageToFile(rejEx, "AsyncRecalcTimer_Tick: CalculateFull still rejected after " & _asyncRecalcRetries & " attempts (Excel busy / edit mode?); continuing to retry")
                End If
                ' Retries have no upper bound; the timer keeps restarting until CalculateFull
                ' succeeds or StopAsyncTimers removes the timer.
                _asyncRecalcTimer.Start()
            End Try
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        End Try
    End Sub

    Private Sub StopAsyncTimers()
        ' Stop and dispose the debounced recalc timer, the workbook status timer, and
        ' remove the workbook-level StatusBar text so Excel clears its "NorriRia
        ' refreshing data from web service..." indicator.
        _asyncShuttingDown = True
        ' The shutdown flag is set before the timers are touched, so a tick or request already
        ' queued returns at its first check. Each disposal has its own Try, so one failure does
        ' not skip the rest.
        Try
            If _asyncRecalcTimer IsNot Nothing Then
                _asyncRecalcTimer.Stop()
                _asyncRecalcTimer.Dispose()
                ' Clearing the field also makes the tick's Nothing check stop any tick that is
                ' already queued.
                _asyncRecalcTimer = Nothing
            End If
        Catch
        End Try
        Try
            If _asyncStatusTimer IsNot Nothing Then
                _asyncStatusTimer.Stop()
                _asyncStatusTimer.Dispose()
                _asyncStatusTimer = Nothing
            End If
        Catch
        End Try
        Try
            If _asyncStatusShown AndAlso ExcelApp IsNot Nothing Then
                ' Assigning False returns the status bar to Excel's own messages. This happens
                ' only when _asyncStatusShown records that this code set the text, and the flag is
                ' then cleared so the reset is not repeated.
                ExcelApp.StatusBar = False
                _asyncStatusShown = False
            End If
        Catch
        End Try
    End Sub

    Private Sub StartAsyncStatusTimer()
        ' Workbook-level "NorriRia refreshing data from web service..." status,
        ' driven by a 500 ms UI-thread timer.
        Try
            ' When async UDF fetching is off, this returns without creating or starting a status
            ' timer.
            If Not publicvars.AsyncUdfFetchEnabled Then Return
            If _asyncStatusTimer Is Nothing Then
                _asyncStatusTimer = New System.Windows.Forms.Timer()
                ' The timer is created once and reused; the 500 ms interval and the Tick handler
                ' are wired only at creation, so repeated calls do not add duplicate handlers.
                _asyncStatusTimer.Interval = 500
                AddHandler _asyncStatusTimer.Tick, AddressOf AsyncStatusTimer_Tick
            End If
            _asyncStatusTimer.Start()
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        End Try
    End Sub

End Class

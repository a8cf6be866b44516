' Ribbon handlers and helpers for an Excel add-in. The lookup and market-mover buttons check a
' license tier and then pass an endpoint path, appended to mainurlforapisetting, to
' get_url_value1. The refresh commands (ribbon and public VBA-callable versions) drive a shared
' sequence: set the shared RefreshingData and NeedUpdateCacheData flags, recalculate so formulas
' queue API requests, run each active data seller's group call, then recalculate so cells read the
' fetched values. They also reconnect Barchart and restart QuoteMedia streaming. Every refresh
' clears its flags in a Finally block, so an exception never leaves the workbook in refresh mode.
' A few small helpers find a date column and adjust format strings.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.RTD
Imports System.Web
Imports System
Imports System.IO
Imports System.Net.Mail
Imports System.Net.Mime
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports NorriRia.Common

Partial Public Class AddinModule
    Inherits ADXAddinModule


    ''' <summary>
    ''' All seven market-mover handlers share this shape: a Type4 license check that shows an error
    ''' and exits on failure, then one request whose path is the endpoint name appended directly to
    ''' the base URL, with no separator added here.
    ''' </summary>
    Private Sub util_mrkt_movrs_nyse_mkt_gainers_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nyse_mkt_top_gainers", True, "")
    End Sub
    Private Sub util_mrkt_movrs_nyse_mkt_losers_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nyse_mkt_top_losers", True, "")
    End Sub
    Private Sub util_mrkt_movrs_nasdaq_gainers_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nasdaq_top_gainers", True, "")
    End Sub
    Private Sub util_mrkt_movrs_nasdaq_loosers_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nasdaq_top_losers", True, "")
    End Sub

    Private Sub util_mrkt_movrs_nyse_ma_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nyse_ma", True, "")
    End Sub

    Private Sub util_mrkt_movrs_nyse_mkt_ma_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nyse_mkt_ma", True, "")
    End Sub


    Private Sub util_mrkt_movrs_nasdaq_ma_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call get_url_value1(mainurlforapisetting & "nasdaq_ma", True, "")
    End Sub

    ''' <summary>
    ''' Looks up the single selected cell's text as a partial symbol or name, requiring the Type2
    ''' license tier.
    ''' </summary>
    Private Sub bt_symbol_lookup_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles bt_symbol_lookup.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Any exception in this block, such as a COM error when no workbook is open or the
        ' selection is not a range, ends the handler without a message or log entry.
        Try

            ' On a multi-cell selection Value is an array, for which IsNumeric is False, so such
            ' selections fall through to the count check below.
            If IsNumeric(ExcelApp.Selection.value) Then
                MsgBox("Select a partial symbol, partial name to lookup.")
                Exit Sub
            End If
            If ExcelApp.Selection.count > 1 Then
                MsgBox("Select only one cell and try again.")
                Exit Sub
            End If
            ' An empty cell's Value is Nothing, which compares equal to "" under late binding, so
            ' blank cells stop here.
            If ExcelApp.Selection.value = "" Then
                MsgBox("Nothing selected to lookup.")
                Exit Sub
            End If
            ' The cell's local formula text, which is the typed text for a plain entry, goes into
            ' the URL path as-is with no encoding.
            Call get_url_value1(mainurlforapisetting & "symbol_lookup/" & (ExcelApp.Selection.Cells.FormulaR1C1Local), True, "")

        Catch ex As Exception
            'do nothing
        End Try

    End Sub
    ''' <summary>
    ''' Fetches dividend history for exactly one ticker taken from the selection, requiring the
    ''' Type2 license tier.
    ''' </summary>
    Private Sub bt_dividend_history_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles bt_dividend_history.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim temp As Boolean = False
        ' The cleaned stock list is counted with "+" as separator: more than one symbol is
        ' rejected, zero asks for a ticker, and only a count of exactly 1 continues.
        Dim symbolCount = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
            Exit Sub
        End If
        If symbolCount = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", vbOKOnly + vbInformation, "NorriRia")
            Exit Sub
        End If
        ' The current DisplayAlerts value is saved so Finally can restore it; alerts stay off only
        ' for the duration of the request.
        Dim tempDisplayAlerts = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        Try
            Try
                ' CleanListOfStocks is read again here rather than reused, so it reflects the
                ' selection at request time.
                Call get_url_value1(mainurlforapisetting & "div_history/" & genericitems.CleanListOfStocks(), True, "")
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "Dividend history button")
                MsgBox("Could not retrieve dividend history.", vbOKOnly + vbExclamation, "NorriRia")
            End Try
        Finally
            Try
                ' The restore is wrapped in its own Try so a failure here cannot replace an error
                ' already handled above.
                ExcelApp.DisplayAlerts = CBool(tempDisplayAlerts)
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Opens the apply-license dialog modeless and with no license check, so this path stays
    ''' reachable when the license is not valid.
    ''' </summary>
    Private Sub AdxRibbonButton16_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton16.OnClick
        Dim license_dialog As New ApplyLicense

        license_dialog.Show()

    End Sub
    ''' <summary>
    ''' Gated by the Type4 tier but only shows a placeholder message.
    ''' </summary>
    Private Sub AdxRibbonButton7_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        MsgBox("To be available soon.")
    End Sub
    ''' <summary>
    ''' Returns the column index of the date column, or 0 when none is found. It first looks for a
    ''' "Year" header among the selected column names within StartRow between FistCol and LastCol,
    ''' and accepts it when the cell below holds a 4-character value such as 2023. Otherwise it
    ''' falls back to the number formats of the selected cells.
    ''' </summary>
    Function ColNumberWithDate(ByVal StartRow As Integer, ByVal FistCol As Integer, ByVal LastCol As Integer) As Integer
        ColNumberWithDate = 0
        Dim ApExcel As Microsoft.Office.Interop.Excel._Application = CurrentInstance.ExcelApp
        For Each timeperiodcontent As String In CurrentInstance.ListOfSelectedCols()
            If timeperiodcontent = "Year" Then
                Dim ColNumberY = ApExcel.Range(ApExcel.Cells(StartRow, FistCol), ApExcel.Cells(StartRow, LastCol)).Find(What:=timeperiodcontent).Column
                If Len(ApExcel.Cells(StartRow + 1, ColNumberY).value) = 4 Then
                    ColNumberWithDate = ColNumberY
                    Exit Function
                End If
            End If
        Next
        'find col number with the dates, format is weird so most of these won't work
        Dim AllOther As Boolean = True
        ' AllOther stays True only when no selected cell is numeric, as with a header-only
        ' selection.
        For Each mycell In ApExcel.Selection
            If IsNumeric(mycell.value) Then
                AllOther = False
                Exit For
            End If
        Next

        For Each mycell In ApExcel.Selection
            If AllOther Then
                ' For an all-text selection each cell is swapped for the one directly below it, so
                ' formats are read from the first data row rather than the header.
                mycell = mycell.offset(1, 0)
            End If

            ' With the arguments in this order, InStr returns 1 only when the format is ":" or "/"
            ' itself, or empty. Such cells are passed over, and the first other cell with a
            ' non-General format gives the result.
            If InStr(":", mycell.numberformat) = 1 Or InStr("/", mycell.numberformat) = 1 Then
            Else
                If mycell.numberformat <> "General" Then
                    ColNumberWithDate = mycell.column
                    Exit Function
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Shortens doubled month and day tokens and uppercases hours. For example, "dd/mm/yyyy hh:mm"
    ''' becomes "d/m/yyyy HH:m". Minutes are shortened too, and "mmm" becomes "mm" because the
    ''' leftmost pair is replaced first.
    ''' </summary>
    Function CorrectFormat(ByVal wrongformat As String) As String
        'c# format uses day month hours differently from VBA
        Dim valorformat = Replace(wrongformat, "mm", "m")
        valorformat = Replace(valorformat, "dd", "d")
        valorformat = Replace(valorformat, "hh", "HH")
        CorrectFormat = valorformat
    End Function

    Private Sub bt_news_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)

    End Sub

    Private Sub btLicense_OnClick_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles btLicense_OnClick.OnClick
        Dim license_info_dialog As New license_information_new

        license_info_dialog.Show()

    End Sub

    ''' <summary>
    ''' Left-pads a single character with "0": "7" gives "07", while "12" and "" are returned
    ''' unchanged.
    ''' </summary>
    Function ZeroAdded(ByVal val As String) As String
        ZeroAdded = val
        If Len(val) = 1 Then ZeroAdded = "0" & val
    End Function

    ''' <summary>
    ''' Proxies the shared publicvars flag, so this class and the rest of the add-in read and write
    ''' one state.
    ''' </summary>
    Private Property RefreshingData As Boolean
        Get
            Return publicvars.RefreshingData
        End Get
        Set(value As Boolean)
            publicvars.RefreshingData = value
        End Set
    End Property
    ''' <summary>
    ''' Full workbook refresh from the ribbon. The button is disabled for the whole run and
    ''' re-enabled in Finally, which blocks a second click while a refresh is in progress.
    ''' </summary>
    Private Sub RefreshAll(sender As Object, control As IRibbonControl, pressed As Boolean) Handles RefreshNow.OnClick

        RefreshNow.Enabled = False

        Dim ExcelApp As Microsoft.Office.Interop.Excel._Application = CurrentInstance.ExcelApp

        Try
            Dim sw As Stopwatch = New Stopwatch
            sw.Start()

            ExcelHelper.SetStatus("Refreshing data, please wait...")

            Dim quserid = _applicationOptions.QuoteMediaUser
            Dim qpassword = _applicationOptions.QuoteMediaPassword

            publicvars.QuoteMedia.IsCredentialsValid(quserid, qpassword)

            ' The license check sits inside the Try, so Exit Sub still runs Finally and re-enables
            ' the button.
            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
                Licensing.ShowErrorMessageBox()

                Exit Sub
            End If

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 1 - Clearing local cache)")
            RefreshingData = True
            ' Drops cached entries under the QuoteMedia prefix so the rebuild below cannot be
            ' served stale values for that seller.
            publicvars.mycache.ClearDatasellerKeys(publicvars.QuoteMedia.Prefix)

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 2 - Reconnecting to Barchart services)")
            'RESET BARCHART
            If Barchart.IsActive AndAlso Barchart.RTDIsActive = True Then
                Barchart.DisconnectBarchart()
                Barchart.ConnectBarchart()
            End If

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 3 - Recalculating formulas)")
            If publicvars.DataSellers.Any(Function(x) x.IsActive = True) OrElse Barchart.IsActive Then
                ' NeedUpdateCacheData is True only for this rebuild; Finally also clears it if the
                ' rebuild throws.
                publicvars.NeedUpdateCacheData = True
                ExcelApp.CalculateFullRebuild()
                publicvars.NeedUpdateCacheData = False

                GroupCalls.RunGroupCall()
            End If

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 4 - Pulling data from external services)")
            For Each ds In publicvars.DataSellers
                If ds.IsActive Then
                    ds.ExpectingCacheValue = False
                    ' Up to five rounds, each running a seller's queued calls and rebuilding. A
                    ' rebuild can queue further calls, for example formulas that depend on values
                    ' just fetched. Once the wait list is empty, the remaining rounds do nothing.
                    For i As Integer = 0 To 4
                        If ds.APICallWaitList.Any Then
                            ds.RunGroupCall()
                            ExcelApp.CalculateFullRebuild()
                        End If
                    Next
                End If
            Next

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 5 - Recalculating formulas)")
            ' RefreshingData is cleared before this pass so formulas calculate in normal mode
            ' against the freshly filled cache.
            RefreshingData = False
            ExcelApp.CalculateFull()

            ExcelHelper.SetStatus("Refreshing data, please wait... (Step 6 - Updating streaming formulas)")
            ' Streaming is stopped and every RTD subscription dropped before the stream fields are
            ' reset, then streaming restarts. Resetting while subscriptions are live would mix old
            ' and new topics.
            If publicvars.QuoteMedia.IsActive AndAlso StreamEnableCheckBox.Pressed Then
                'FIRST STOP STREAMING then refresh stream fields
                publicvars.QuoteMedia.StopStreaming()
                'UNSUBSCRIBE FIRST
                publicvars.QuoteMedia.RTDUnsubscribeAll()

                'RESET STREAM ON HIGHLIGHTED CELL
                ExcelHelper.RefreshStreamFields()

                'START STREAMING
                publicvars.QuoteMedia.StartStreaming()
            End If

            sw.Stop()
            ExcelHelper.SetStatus(String.Format("Refresh All took {0} sec. to complete.", sw.Elapsed.TotalSeconds))

        Catch ex As Exception
            ' Errors are only logged; the user sees the status bar stop at the last step reached.
            Logging.LogMessageToFile(ex, Nothing)
        Finally
            RefreshingData = False
            publicvars.NeedUpdateCacheData = False
            RefreshNow.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' True when the last QuoteMedia message arrived within 20 seconds. A message 25 seconds ago
    ''' gives False; exactly 20 seconds still gives True.
    ''' </summary>
    Public Function QM_streamingActive() As Boolean
        Dim TSDiff As TimeSpan

        TSDiff = Now.Subtract(qmTimeOfLastMessage)
        If TSDiff.TotalSeconds > 20 Then
            QM_streamingActive = False
            Exit Function
        End If
        QM_streamingActive = True



    End Function

    ''' <summary>
    ''' Public counterpart of RefreshAll, callable from VBA. It does not clear the cache, uses
    ''' CalculateFull instead of a rebuild, and restarts streaming before the group calls.
    ''' ScreenUpdating is turned off first and restored in Finally, including when the license check
    ''' exits.
    ''' </summary>
    Public Sub RefreshAllVBA()
        Try
            ExcelApp.ScreenUpdating = False

            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
                Licensing.ShowErrorMessageBox()
                Exit Sub
            End If

            RefreshingData = True

            If publicvars.DataSellers.Any(Function(x) x.IsActive = True) OrElse Barchart.IsActive Then
                ExcelApp.CalculateFull()
            End If

            If publicvars.QuoteMedia.IsActive AndAlso StreamEnableCheckBox.Pressed Then
                'FIRST STOP STREAMING then refresh stream fields
                publicvars.QuoteMedia.StopStreaming()
                'UNSUBSCRIBE FIRST
                publicvars.QuoteMedia.RTDUnsubscribeAll()

                'RESET STREAM ON HIGHLIGHTED CELL
                ExcelHelper.RefreshStreamFields()

                'START STREAMING
                publicvars.QuoteMedia.StartStreaming()
            End If

            For Each ds In publicvars.DataSellers
                If ds.IsActive Then

                    ' ExpectingCacheValue is set after each seller's group call, so the
                    ' CalculateFull below reads the fetched results; it is cleared again once that
                    ' pass is done.
                    ds.RunGroupCall()
                    ds.ExpectingCacheValue = True
                End If
            Next
            GroupCalls.RunGroupCall()
            RefreshingData = False
            ' Barchart is disconnected around the final recalculation and reconnected right after
            ' it.
            If Barchart.IsActive AndAlso Barchart.RTDIsActive = True Then
                Barchart.DisconnectBarchart()
            End If


            ExcelApp.CalculateFull()

            If Barchart.IsActive AndAlso Barchart.RTDIsActive = True Then
                Barchart.ConnectBarchart()
            End If

            For Each ds In publicvars.DataSellers
                If ds.IsActive Then
                    ds.ExpectingCacheValue = False
                End If
            Next

        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        Finally
            RefreshingData = False
            ExcelApp.ScreenUpdating = True
        End Try

    End Sub

    Private Sub AdxRibbonButtonSnapshot_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButtonSnapshot.OnClick
        Try
            WorkbookSnapshot.TakeSnapshot(CurrentInstance.ExcelApp)
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "Snapshot button")
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes only the selected cells. ExcelApp is a late-bound local that starts as Nothing, so
    ''' Finally skips its cleanup if the application could not be obtained.
    ''' </summary>
    Private Sub RefreshSelected_Click(sender As Object, control As IRibbonControl, pressed As Boolean) Handles RefreshSelected.OnClick

        Dim ExcelApp As Object = Nothing
        Try
            ExcelApp = CurrentInstance.ExcelApp

            Dim sw As Stopwatch = New Stopwatch
            sw.Start()

            ExcelHelper.SetStatus("Refreshing selected data, please wait... ")
            ' Selections over 11000 cells are refused. Exit Sub still runs Finally, which also
            ' refreshes the active workbook.
            If ExcelApp.Selection.Cells.count > 11000 Then
                MsgBox("You have selected too many cells. Select less than 11000 cells and try again. ", vbInformation, "NorriRia")
                Exit Sub
            End If

            RefreshingData = True
            ' AlreadyRefreshed is set True and never changed, so the per-prefix refresh calls
            ' guarded by it below do not run.
            Dim AlreadyRefreshed = True

            publicvars.NeedUpdateCacheData = True
            ' First pass with NeedUpdateCacheData set, so selected formulas queue their requests
            ' before GroupCalls runs them.
            ExcelHelper.RefreshSelectedCellsByFormula("=")
            publicvars.NeedUpdateCacheData = False

            GroupCalls.RunGroupCall()
            ExcelHelper.SetStatus("Refreshing selected data, please wait 2... ")

            If Barchart.IsActive AndAlso Barchart.RTDIsActive = False Then
                RefreshingData = True
                If AlreadyRefreshed = False Then ExcelHelper.RefreshSelectedCellsByFormula("rt_")
                Barchart.BarchartNormalLoadDataFromUrl()
                RefreshingData = False

            End If


            For Each ds In publicvars.DataSellers
                If ds.IsActive Then
                    If AlreadyRefreshed = False Then ExcelHelper.RefreshSelectedCellsByFormula(ds.Prefix & "_")
                    ds.RunGroupCall()
                    ds.ExpectingCacheValue = True
                End If
            Next

            ' Unlike the full refresh, this reconnect checks only RTDIsActive and not
            ' Barchart.IsActive.
            If Barchart.RTDIsActive = True Then
                RefreshingData = True
                Barchart.DisconnectBarchart()
                Barchart.ConnectBarchart()
                RefreshingData = False
            End If

            If publicvars.QuoteMedia.IsActive AndAlso StreamEnableCheckBox.Pressed Then
                'FIRST STOP STREAMING then refresh stream fields
                publicvars.QuoteMedia.StopStreaming()
                'UNSUBSCRIBE FIRST
                publicvars.QuoteMedia.RTDUnsubscribeAll()

                'RESET STREAM ON HIGHLIGHTED CELL
                ExcelHelper.RefreshStreamFieldsForSelectedCell()

                'START STREAMING
                publicvars.QuoteMedia.StartStreaming()
            End If

            RefreshingData = False
            ExcelHelper.SetStatus("Refreshing selected data, please wait 3... ")
            ' Second pass while sellers still have ExpectingCacheValue True, so cells pick up the
            ' values fetched above before the flags are cleared.
            ExcelHelper.RefreshSelectedCellsByFormula("=")

            For Each ds In publicvars.DataSellers
                If ds.IsActive Then
                    ds.ExpectingCacheValue = False
                End If
            Next
            sw.Stop()
            ExcelHelper.SetStatus(String.Format("Refresh Selected took {0} sec. to complete.", sw.Elapsed.TotalSeconds))
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        Finally
            ' Cleanup forces DisplayAlerts and ScreenUpdating to True rather than restoring
            ' earlier values. It then refreshes the active workbook's connections, logging any
            ' failure instead of raising it.
            If Not ExcelApp Is Nothing Then
                'cleanup
                RefreshingData = False
                publicvars.NeedUpdateCacheData = False
                ExcelApp.DisplayAlerts = True
                ExcelApp.ScreenUpdating = True

                Try

                    If ExcelApp.ActiveWorkbook IsNot Nothing Then
                        ExcelApp.ActiveWorkbook.RefreshAll()
                    End If
                Catch ex As Exception
                    Logging.LogMessageToFile(ex, Nothing)
                    'supress error form refresh all
                End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' VBA-callable selected-cell refresh with a 5000-cell limit. RefreshingData covers only the
    ''' first pass and is cleared before GroupCalls, and ExpectingCacheValue is never set here.
    ''' </summary>
    Public Sub RefreshSelectedVBA()
        Try
            If ExcelApp.Selection.Cells.count > 5000 Then
                MsgBox("You have selected too many cells. Select less than 500 cells and try again. ", vbInformation, "NorriRia")
                Exit Sub
            End If

            ExcelApp.ScreenUpdating = False
            Dim AlreadyRefreshed = False
            AlreadyRefreshed = True

            RefreshingData = True

            ExcelHelper.RefreshSelectedCellsByFormula("=")

            RefreshingData = False
            GroupCalls.RunGroupCall()

            If Barchart.IsActive AndAlso Barchart.RTDIsActive = False Then
                RefreshingData = True
                If AlreadyRefreshed = False Then ExcelHelper.RefreshSelectedCellsByFormula("rt_")
                Barchart.BarchartNormalLoadDataFromUrl()
                RefreshingData = False

            End If

            For Each ds In publicvars.DataSellers
                If ds.IsActive Then
                    If AlreadyRefreshed = False Then ExcelHelper.RefreshSelectedCellsByFormula(ds.Prefix & "_")
                    ds.RunGroupCall()
                End If
            Next

            ' Barchart RTD is disconnected during the second pass over the selection and
            ' reconnected after it.
            If Barchart.RTDIsActive = True Then
                Barchart.DisconnectBarchart()
            End If

            ExcelHelper.RefreshSelectedCellsByFormula("=")

            If Barchart.RTDIsActive = True Then
                Barchart.ConnectBarchart()
            End If
        Catch ex As Exception

            Logging.LogMessageToFile(ex, Nothing)
        Finally
            'cleanup
            RefreshingData = False

            ' Alerts and screen updating are forced on even if the size check exited before they
            ' were changed.
            ExcelApp.DisplayAlerts = True
            ExcelApp.ScreenUpdating = True
        End Try
    End Sub


End Class

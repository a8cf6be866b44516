' Hosts a browser page inside an Excel task pane and bridges it to the workbook. The page calls
' into the add-in through OnJSInvoke, which picks an action by function name. The actions are:
' sending or saving the API key through the application options, prompting for a range and pushing
' its text back by queued script, or returning JSON snapshots of the sheet, the selection or the
' used range as the call's return value. Replies and diagnostics reach the page only through
' QueueScriptTask; LogMessageToUI writes to the process console until the view is ready.
' InvokeExcelRangeSelection and HighlightSelectedRange share publicvars.SelectedAIRangeAddress and
' SelectedAIRangeData with the rest of the program.
Imports System.Text
Imports EO.WebBrowser
Imports NorriRia.Common
Imports office = Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json

Public Class ChatgptTaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

    ''' <summary>
    ''' Shared by every instance and read in the Load handler; when it is still False at load time
    ''' the pane starts hidden, so it must be set before the pane loads for the pane to show at
    ''' first.
    ''' </summary>
    Public Shared Property IsVisible As Boolean = False
    ''' <summary>
    ''' Taken from the add-in module's host application when the pane is created; every Excel call
    ''' below (InputBox, Selection, ActiveSheet, Range) goes through this reference.
    ''' </summary>
    Public ExcelApp As office.Application = AddinExpress.MSO.ADXAddinModule.CurrentInstance.HostApplication

    ''' <summary>
    ''' Loaded once in the constructor and used only by the two API key branches of OnJSInvoke; the
    ''' saveOpenAIKey branch writes the key into it and saves it at once.
    ''' </summary>
    Private ReadOnly _applicationOptions As Common.IApplicationOptions
    Private _currentUrl As String = ""

    ' Windows message constant for better scrolling
    Private Const WM_MOUSEWHEEL As Integer = &H20A

    ''' <summary>
    ''' Wheel messages go to PreProcessMessage and are marked handled with a zero result instead of
    ''' reaching the base procedure; every other message takes the normal path.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Process mouse wheel messages for smoother scrolling
        If m.Msg = WM_MOUSEWHEEL Then
            ' Process redraws directly instead of queuing
            Me.PreProcessMessage(m)
            m.Result = IntPtr.Zero
        Else
            MyBase.WndProc(m)
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        ' Options are loaded here, before the page exists, so the saved key is already in memory
        ' when the page later sends excelChatWrapperReady.
        _applicationOptions = New ApplicationOptions()
        _applicationOptions.Load()
    End Sub

    Private Sub ChatgptTaskPane_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Not IsVisible Then
                ' Set task pane to invisible  
                Me.RegionState = AddinExpress.XL.ADXRegionState.Hidden
            End If

            ' Attach event handlers
            AddHandler WebView1.LoadCompleted, AddressOf OnWebViewLoadCompleted
            ' JSExtInvoke carries every page-to-host call; OnJSInvoke is the single dispatcher for
            ' them.
            AddHandler WebView1.JSExtInvoke, AddressOf OnJSInvoke
            AddHandler WebView1.RequestPermissions, AddressOf WebView1_RequestPermissions
            AddHandler WebView1.LoadFailed, AddressOf OnWebViewLoadFailed
            ' Resizing re-applies the zoom and re-fires the page's resize event, see
            ' OnTaskPaneResize.
            AddHandler Me.Resize, AddressOf OnTaskPaneResize

            ' Configure WebView initial settings
            If WebView1 IsNot Nothing Then
                ' Just set zoom to 1 without any CSS zoom injection
                Try
                    ' The zoom setting has its own Try so that a failure here is only logged and
                    ' the remaining load steps still run.
                    WebView1.ZoomFactor = 1.0 ' Reset any system DPI zooming
                Catch ex As Exception
                    ' Handle any exceptions from setting the property directly
                    LogMessageToUI($"Error configuring WebView initial settings: {ex.Message}", "Warning")
                End Try
            End If

            ' The view is usually not ready yet at this point, in which case LogMessageToUI sends
            ' this line to the console instead of the page.
            LogMessageToUI("ChatgptTaskPane loaded. WebView navigating.", "System")

        Catch ex As Exception
            ' Load errors go to a dialog rather than the page log, because the page log may not
            ' exist yet.
            MessageBox.Show("Error during ChatgptTaskPane_Load: " & ex.Message, "Task Pane Load Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Handle task pane resize events to adjust WebView zoom
    Private Sub OnTaskPaneResize(ByVal sender As Object, ByVal e As EventArgs)
        ' Nothing happens until the view reports ready; the page's own resize event is dispatched
        ' after a 100 ms delay so page layout code recomputes for the new pane width.
        Try
            If WebView1 IsNot Nothing AndAlso WebView1.IsReady Then
                ' Just set zoom without CSS adjustments
                WebView1.ZoomFactor = 1.0

                ' Trigger resize event for responsive elements
                WebView1.QueueScriptTask("setTimeout(function() { if(window.dispatchEvent) { window.dispatchEvent(new Event('resize')); } }, 100);")
            End If
        Catch ex As Exception
            LogMessageToUI($"Error in OnTaskPaneResize: {ex.Message}", "Warning")
        End Try
    End Sub

    ' Handle mouse enter to properly focus WebBrowser for scrolling
    Private Sub WebControl1_MouseEnter(sender As System.Object, e As System.EventArgs) Handles WebControl1.MouseEnter
        ' Ensures the control has focus to receive wheel events
        WebControl1.Focus()
    End Sub

    ''' <summary>
    ''' Both message and source are escaped before they are placed in single-quoted JS literals. If
    ''' the page lacks logMessageExternal, the text goes to the page's console.error; if the view is
    ''' not ready, it goes to the process console. Any error here is swallowed, so the catch blocks
    ''' that call this helper cannot throw a second time.
    ''' </summary>
    Private Sub LogMessageToUI(message As String, Optional source As String = "VB.NET")
        ' Helper to log to the JS console
        Try
            If WebView1 IsNot Nothing AndAlso WebView1.IsReady Then
                Dim escapedMessage As String = EscapeJsString(message)
                WebView1.QueueScriptTask($"if(window.logMessageExternal) window.logMessageExternal('{escapedMessage}', '{EscapeJsString(source)}'); else console.error('logMessageExternal not ready for: {escapedMessage}');")
            Else
                Console.WriteLine($"[UI LOG UNAVAILABLE][{source}] {message}") ' Fallback if the page log is not ready
            End If
        Catch ex As Exception
            Console.WriteLine($"Error in LogMessageToUI: {ex.Message} (Original: {message})")
        End Try
    End Sub


    ''' <summary>
    ''' The 500 ms delayed script scales the body to 80% from the top-left corner only when the page
    ''' is narrower than 300 px; for example, a 280 px pane is scaled and a 320 px pane is not. The
    ''' API key is not sent here but on excelChatWrapperReady.
    ''' </summary>
    Private Sub OnWebViewLoadCompleted(sender As Object, e As LoadCompletedEventArgs)
        Try
            LogMessageToUI($"WebView content rendering completed for URL: {e.Url}. Waiting for 'excelChatWrapperReady'.", "WebView")

            ' Wait for WebView to be ready
            If WebView1 IsNot Nothing AndAlso WebView1.IsReady Then
                ' Simplified zoom handling to prevent unexpected click events
                Try
                    ' Reset any previous zoom first
                    WebView1.ZoomFactor = 1.0

                    ' Set a minimum font scale to improve readability in narrow panels
                    ' Use a safer approach with a timer-based zoom adjustment
                    WebView1.QueueScriptTask("setTimeout(function() { if(window.innerWidth < 300) { document.body.style.transform = 'scale(0.8)'; document.body.style.transformOrigin = 'top left'; } }, 500);")
                Catch ex As Exception
                    LogMessageToUI($"Error setting zoom properties: {ex.Message}", "Warning")
                End Try
            End If

        Catch ex As Exception
            Dim ErrMsg = "Error in OnWebViewLoadCompleted: " & ex.Message
            LogMessageToUI(ErrMsg, "SystemError")
            MessageBox.Show("Unexpected error after WebView load: " & ex.Message, "WebView Event Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub OnWebViewLoadFailed(sender As Object, e As LoadFailedEventArgs)
        Try
            ' The detail text always has the code, then the message or "(Not available)", and adds
            ' the URL only when one is present, e.g. "ErrorCode: X, Message: (Not available)"; the
            ' same text goes to the page log and the dialog.
            Dim errDetails = $"ErrorCode: {e.ErrorCode}"
            If Not String.IsNullOrEmpty(e.ErrorMessage) Then
                errDetails &= $", Message: {e.ErrorMessage}"
            Else
                errDetails &= ", Message: (Not available)"
            End If

            If e.Url IsNot Nothing AndAlso Not String.IsNullOrEmpty(e.Url) Then
                errDetails &= $", URL: {e.Url}"
            End If

            LogMessageToUI($"WebView load FAILED. {errDetails}", "WebViewError")
            MessageBox.Show($"WebView failed to load content.{vbCrLf}{errDetails}", "WebView Load Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Catch ex As Exception
            LogMessageToUI("Critical error in OnWebViewLoadFailed handler: " & ex.Message, "SystemError")
        End Try
    End Sub

    ''' <summary>
    ''' The null check comes before the readiness check, since IsReady cannot be read on a missing
    ''' control; both guards show a dialog and return without setting e.ReturnValue.
    ''' </summary>
    Private Sub OnJSInvoke(sender As Object, e As JSExtInvokeArgs)
        If WebView1 Is Nothing Then
            Dim ErrMsg = "WebView control has not been initialized. Cannot process JS call."
            MessageBox.Show(ErrMsg, "WebView Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LogMessageToUI("OnJSInvoke: WebView1 is Nothing. Call aborted.", "CriticalError")
            Return
        End If

        If WebView1.IsReady = False Then
            Dim ErrMsg = "WebView is not ready. Please wait for the page to load. Cannot process JS call."
            MessageBox.Show(ErrMsg, "WebView Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            LogMessageToUI("OnJSInvoke: WebView1 is not ready. Call aborted.", "Warning")
            Return
        End If

        ' An exception in any branch is logged and shown in a dialog, and e.ReturnValue stays
        ' unset for that call.
        Try
            LogMessageToUI($"JSInvoke received: {e.FunctionName}", "JSCall")

            Select Case e.FunctionName
                ' This is the page's readiness handshake; the saved key is pushed only when it is
                ' non-empty, so a page with no stored key gets no setOpenAIKey_Wrapper call.
                Case "excelChatWrapperReady"
                    LogMessageToUI("JS 'excelChatWrapperReady'. Setting OpenAI Key.", "VB.NET")
                    Dim apiKey As String = _applicationOptions.ChatGPTApiKey
                    If Not String.IsNullOrEmpty(apiKey) Then
                        WebView1.QueueScriptTask($"if(window.setOpenAIKey_Wrapper) window.setOpenAIKey_Wrapper('{EscapeJsString(apiKey)}');")
                        LogMessageToUI("Sent saved API Key to JS.", "VB.NET")
                    Else
                        LogMessageToUI("No saved API Key to send.", "VB.NET")
                    End If

                ' Only the first argument is used; Convert.ToString turns a null argument into an
                ' empty string, so both null and "" clear the stored key and save that at once.
                Case "saveOpenAIKey"
                    If e.Arguments IsNot Nothing AndAlso e.Arguments.Length > 0 Then
                        Dim receivedApiKey As String = Convert.ToString(e.Arguments(0))
                        _applicationOptions.ChatGPTApiKey = receivedApiKey
                        _applicationOptions.Save()
                        LogMessageToUI(If(String.IsNullOrEmpty(receivedApiKey), "API Key cleared from JS.", "API Key saved from JS."), "VB.NET")
                    Else
                        LogMessageToUI("saveOpenAIKey called from JS without arguments.", "Warning")
                    End If

                ' Unlike the three Get branches, this one returns no value; it replies by queuing
                ' a call to updateExcelContext_Wrapper, with null, null when nothing was selected.
                Case "selectRange"
                    Dim rangeData As String = InvokeExcelRangeSelection()
                    ' The branch depends on the shared address, not on rangeData. The selection
                    ' routine clears the address first and sets it only after the cells are read.
                    If String.IsNullOrEmpty(publicvars.SelectedAIRangeAddress) Then
                        LogMessageToUI("Range selection cancelled/no address.", "Info")
                        WebView1.QueueScriptTask("if(window.updateExcelContext_Wrapper) window.updateExcelContext_Wrapper(null, null);")
                    Else
                        ' The address goes into a single-quoted literal and the cell text into a
                        ' backtick template literal, which is why EscapeJsString also escapes
                        ' backticks.
                        WebView1.QueueScriptTask($"if(window.updateExcelContext_Wrapper) window.updateExcelContext_Wrapper('{EscapeJsString(publicvars.SelectedAIRangeAddress)}', `{EscapeJsString(rangeData)}`);")
                        LogMessageToUI($"Sent range context: {publicvars.SelectedAIRangeAddress}", "VB.NET")
                    End If

                ' The three Get branches answer in the same call: the JSON string placed in
                ' e.ReturnValue is what the page's call receives as its result.
                Case "GetWholeSheetData"
                    ' Getting whole sheet data
                    Dim result As String = GetWholeSheetDataAsJson()
                    e.ReturnValue = result
                    LogMessageToUI("Returned whole sheet data to JS", "Info")

                Case "GetActiveRangeData"
                    ' Getting active range data
                    Dim result As String = GetActiveRangeDataAsJson()
                    e.ReturnValue = result
                    LogMessageToUI("Returned active range data to JS", "Info")

                Case "GetUsedRangeData"
                    ' Getting used range data
                    Dim result As String = GetUsedRangeDataAsJson()
                    e.ReturnValue = result
                    LogMessageToUI("Returned used range data to JS", "Info")

                ' Re-selects the address stored by the last successful selectRange; it does
                ' nothing to Excel if no selection has been made yet.
                Case "highlightRange"
                    ' Highlighting selected range
                    HighlightSelectedRange()

                ' Unknown names are only logged; the page receives no return value for them.
                Case Else
                    LogMessageToUI($"Unknown JSInvoke function: {e.FunctionName}", "Warning")
            End Select
        Catch ex As Exception
            Dim ErrMsg = $"Error in OnJSInvoke for '{e.FunctionName}': {ex.Message}"
            LogMessageToUI(ErrMsg, "SystemError")
            MessageBox.Show($"Error processing JS call ('{e.FunctionName}'): {ex.Message}", "JS Invoke Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Backslashes are doubled first, so the backslashes added by the later replacements are not
    ''' doubled again. CR and LF each become \n, so a CRLF pair becomes two \n sequences. Example:
    ''' it's becomes it\'s. Null or empty input gives an empty string, so a missing value is
    ''' embedded as ''.
    ''' </summary>
    Private Function EscapeJsString(value As String) As String
        If String.IsNullOrEmpty(value) Then Return String.Empty
        ' Basic escaping for JavaScript string literal embedded in a single-quoted string.
        Return value.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\n").Replace(vbLf, "\n").Replace("`", "\`")
    End Function

    ''' <summary>
    ''' Clears the shared address and data, asks the user for a range, checks its size, and then
    ''' reads the values row by row into lines of comma-separated text within two caps. Only after
    ''' reading does it set the shared address, add any truncation note and store the data. Cancel,
    ''' escape, an oversize refusal or an error returns an empty string and leaves the address
    ''' empty, and selectRange takes that as "no selection".
    ''' </summary>
    Private Function InvokeExcelRangeSelection() As String
        Dim selectedRange As office.Range = Nothing
        ' Cleared up front so that any early return below leaves no stale address or data from an
        ' earlier selection.
        publicvars.SelectedAIRangeAddress = String.Empty : publicvars.SelectedAIRangeData = String.Empty

        Try
            ' Type 8 makes Excel's InputBox return a Range reference; pressing Cancel returns the
            ' Boolean False instead, which the next check catches.
            Dim selection As Object = ExcelApp.InputBox("Select a range for AI context", "Range Selection", , , , , , 8)
            If TypeOf selection Is Boolean AndAlso Not CBool(selection) Then
                publicvars.SelectedAIRangeAddress = String.Empty : publicvars.SelectedAIRangeData = String.Empty
                Return String.Empty
            End If
            selectedRange = CType(selection, office.Range)
        Catch ex As System.Runtime.InteropServices.COMException
            If ex.ErrorCode = -2146827284 Then ' User escaped
                LogMessageToUI("Range selection dialog closed/escaped by user.", "Info")
                publicvars.SelectedAIRangeAddress = String.Empty : publicvars.SelectedAIRangeData = String.Empty
                Return String.Empty
            Else
                LogMessageToUI("COM error during range selection: " & ex.Message, "Error")
                Return String.Empty
            End If
        Catch ex As Exception
            LogMessageToUI("Unexpected error in range selection: " & ex.Message, "Error")
            Return String.Empty
        End Try

        If selectedRange Is Nothing Then
            Return String.Empty
        End If

        ' Reading stops at whichever cap is reached first: 10,000 cells or about 80,000 characters
        ' of text.
        Const cellCountThreshold As Long = 10000
        Const approxMaxDataLength As Integer = 80000 ' ~80KB total length

        ' Above the cell cap the user chooses: OK reads only up to the caps, and Cancel returns
        ' empty with the address still cleared.
        If selectedRange.Cells.CountLarge > cellCountThreshold Then
            ' The KB figure is 80000 / 1024 = 78.125, which the N0 format shows as 78.
            Dim msg = $"Selected range has {selectedRange.Cells.CountLarge:N0} cells. Processing limited to ~{cellCountThreshold:N0} cells / {approxMaxDataLength / 1024:N0}KB data. Proceed?"
            If MessageBox.Show(msg, "Large Range Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                LogMessageToUI("Range selection cancelled (large range).", "Info")
                Return String.Empty
            End If
            LogMessageToUI("Proceeding with large range (data may be truncated).", "Info")
        End If

        Dim dataBuilder As New System.Text.StringBuilder()
        Dim cellsProcessed As Long = 0
        Dim dataTruncated As Boolean = False

        Try
            For Each area As office.Range In selectedRange.Areas
                For Each row As office.Range In area.Rows
                    ' Checked before each row starts, so no new row begins once either cap has
                    ' been reached.
                    If cellsProcessed >= cellCountThreshold OrElse dataBuilder.Length >= approxMaxDataLength Then
                        dataTruncated = True : Exit For
                    End If
                    Dim rowValues As New List(Of String)()
                    For Each cell As office.Range In row.Cells
                        If cellsProcessed >= cellCountThreshold Then dataTruncated = True : Exit For
                        Dim val As String = If(cell.Value2 IsNot Nothing, cell.Value2.ToString(), "")
                        ' Estimate length more simply before adding
                        If (dataBuilder.Length + val.Length + rowValues.Count * 2 + 100) > approxMaxDataLength Then
                            dataTruncated = True
                            LogMessageToUI($"Data truncation: Max length nearing at cell: {cell.Address(False, False)}", "Debug")
                            Exit For ' Exit inner loop
                        End If
                        rowValues.Add(val)
                        cellsProcessed += 1
                    Next
                    ' A row cut short by either cap is still appended with the values it collected
                    ' before the loops exit.
                    dataBuilder.AppendLine(String.Join(", ", rowValues))
                    If dataTruncated Then Exit For ' Exit row loop
                Next
                If dataTruncated Then Exit For ' Exit area loop
            Next
        Catch ex As Exception
            LogMessageToUI("Error reading cell data: " & ex.Message, "Error")
            ' With partial data, the error is logged and processing continues with what was read.
            ' With none, this text is returned and the address stays empty.
            If dataBuilder.Length = 0 Then Return "Error reading cell data."
        End Try

        ' Set only after the cells were read, so the empty-address test in selectRange means "no
        ' usable data". Passing True for External makes the address include the workbook and sheet
        ' names, without dollar signs, in A1 style.
        publicvars.SelectedAIRangeAddress = selectedRange.Address(False, False, office.XlReferenceStyle.xlA1, True)
        ' Trailing CR and LF characters are stripped so the text does not end with a blank line.
        Dim finalData As String = dataBuilder.ToString().TrimEnd(vbCrLf.ToCharArray())

        If dataTruncated Then
            LogMessageToUI($"Data truncated. Processed {cellsProcessed:N0} cells. Length before msg: {finalData.Length:N0}", "Warning")
            Dim truncationMsg = vbCrLf & "--- Data truncated (processed " & cellsProcessed & " cells). Some information may be missing. ---"
            ' The condition reduces to finalData.Length > approxMaxDataLength +
            ' truncationMsg.Length. With an 80-character note, the text is cut only beyond 80,080
            ' characters, and then to 79,920 before the note is added.
            If finalData.Length + truncationMsg.Length > approxMaxDataLength + truncationMsg.Length * 2 Then
                finalData = finalData.Substring(0, Math.Max(0, approxMaxDataLength - truncationMsg.Length))
            End If
            finalData &= truncationMsg
        End If

        ' 1.2 times the limit is 96,000 characters; above that the text is cut to 80,000 and a
        ' second note is added.
        If finalData.Length > approxMaxDataLength * 1.2 Then ' Final safety check, hard cap at ~1.2x intended limit
            finalData = finalData.Substring(0, approxMaxDataLength) & vbCrLf & "--- Data severely truncated due to excessive length. ---"
            LogMessageToUI("Data severely truncated after adding truncation messages due to overall length.", "CriticalWarning")
        End If

        ' Stored next to the address so that other code reading publicvars sees the same text that
        ' was sent to the page.
        publicvars.SelectedAIRangeData = finalData ' Store the final data
        Return finalData ' Return it to the JS function caller
    End Function

    Private Sub HighlightSelectedRange()
        Try
            If Not String.IsNullOrEmpty(publicvars.SelectedAIRangeAddress) Then
                Dim range = ExcelApp.Range(publicvars.SelectedAIRangeAddress)
                range.Select()
                LogMessageToUI($"Highlighted range: {publicvars.SelectedAIRangeAddress}", "Info")
            Else
                LogMessageToUI("No range selected to highlight.", "Info")
            End If
        Catch ex As Exception
            LogMessageToUI("Error highlighting range: " & ex.Message, "Error")
        End Try
    End Sub

    Private Sub WebView1_RequestPermissions(sender As Object, e As RequestPermissionEventArgs) Handles WebView1.RequestPermissions
        Try
            Dim rawPermissionObject As Object = Nothing
            Dim permissionName As String = "unknown_permission_property" ' Default if property is not found or name unavailable

            If rawPermissionObject Is Nothing Then
                LogMessageToUI($"CRITICAL: Could not identify permission property on RequestPermissionEventArgs. Type: {e.GetType().FullName}. Please check Object Browser.", "SystemError")
                e.Deny()
            Else
                permissionName = rawPermissionObject.ToString().ToLowerInvariant()
                LogMessageToUI($"Permission requested. Raw value: '{rawPermissionObject.ToString()}', Processed name: '{permissionName}'", "WebViewPermission")

                If permissionName = "clipboardread" OrElse permissionName = "clipboard-read" OrElse permissionName = "clipboard" Then
                    e.Allow()
                    LogMessageToUI($"Clipboard Read/General Clipboard permission '{permissionName}' allowed.", "WebViewPermission")
                ElseIf permissionName = "clipboardwrite" OrElse permissionName = "clipboard-write" Then
                    e.Allow()
                    LogMessageToUI($"Clipboard Write permission '{permissionName}' allowed.", "WebViewPermission")
                Else
                    LogMessageToUI($"Unknown or unhandled permission type '{permissionName}' (Raw: {rawPermissionObject.ToString()}). Denying.", "WebViewPermission")
                    e.Deny()
                End If
            End If
        Catch ex As Exception
            LogMessageToUI($"Error in WebView1_RequestPermissions: {ex.Message}. Denying permission as a fallback.", "SystemError")
            If e IsNot Nothing Then ' Ensure e is not Nothing before denying permission as a fallback.
                Try
                    e.Deny()
                Catch exInner As Exception
                    LogMessageToUI($"Further error trying to deny permission in catch block: {exInner.Message}", "SystemError")
                End Try
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Works only once the view is ready. The current tick count is added after a "?" so each call
    ''' gives a different URL and the page reloads instead of being served from cache.
    ''' </summary>
    Public Sub SetUrl(url As String)
        If WebView1 IsNot Nothing AndAlso WebView1.IsReady Then
            ' Add a timestamp to avoid cache issues when loading files from disk
            Dim cacheBuster As String = DateTime.Now.Ticks.ToString()
            WebView1.Url = $"{url}?{cacheBuster}"
            LogMessageToUI($"WebView URL set to: {WebView1.Url}", "System")
        Else
            LogMessageToUI("SetUrl called, but WebView is not available or not ready.", "Warning")
        End If
    End Sub

    ''' <summary>
    ''' Builds {"data": [[...],...]} row by row from the active sheet's UsedRange, capped at 1000
    ''' rows and 50 columns. Each value is written as a JSON string via JsonConvert.ToString, so
    ''' quotes and control characters are escaped and numbers arrive as text. Any error returns
    ''' {"error": "..."} instead of throwing, so the page always gets JSON. Example: a 2x3 used
    ''' range gives {"data": [["a","1",""],["b","2",""]]}.
    ''' </summary>
    Private Function GetWholeSheetDataAsJson() As String
        Try
            Dim activeSheet As office.Worksheet = ExcelApp.ActiveSheet
            Dim dataTable As office.Range = activeSheet.UsedRange

            If dataTable Is Nothing Then
                Return "{""error"": ""No data found in active sheet""}"
            End If

            Dim jsonBuilder As New StringBuilder()
            jsonBuilder.Append("{""data"": [")

            Dim rowCount As Integer = dataTable.Rows.Count
            Dim colCount As Integer = dataTable.Columns.Count

            ' Limit to prevent excessive data transfer
            Dim maxRows As Integer = Math.Min(rowCount, 1000)
            Dim maxCols As Integer = Math.Min(colCount, 50)

            For row As Integer = 1 To maxRows
                jsonBuilder.Append("[")

                For col As Integer = 1 To maxCols
                    ' Cells(row, col) counts from the range's top-left cell, so a used range that
                    ' starts at C5 reports C5 as the first value, not A1.
                    Dim cellValue = dataTable.Cells(row, col).Value2
                    Dim cellText As String = If(cellValue IsNot Nothing, cellValue.ToString(), "")

                    jsonBuilder.Append(JsonConvert.ToString(cellText))

                    ' maxCols is already Min(colCount, 50), so this test equals col < maxCols: a
                    ' comma goes between values and never after the last one; the row test below
                    ' works the same way.
                    If col < Math.Min(colCount, maxCols) Then
                        jsonBuilder.Append(",")
                    End If
                Next

                jsonBuilder.Append("]")

                If row < Math.Min(rowCount, maxRows) Then
                    jsonBuilder.Append(",")
                End If
            Next

            jsonBuilder.Append("]}")

            LogMessageToUI($"Whole sheet data prepared: {Math.Min(rowCount, 1000)} rows x {Math.Min(colCount, 50)} columns", "Info")

            Return jsonBuilder.ToString()
        Catch ex As Exception
            LogMessageToUI($"Error getting whole sheet data: {ex.Message}", "Error")
            Return $"{{""error"": {JsonConvert.ToString("Failed to get whole sheet data: " & ex.Message)}}}"
        End Try
    End Function

    ''' <summary>
    ''' Same JSON shape and 1000 x 50 caps, taken from Excel's current Selection. If the selection
    ''' is not a cell range, the assignment to a Range fails and the catch returns the error JSON.
    ''' </summary>
    Private Function GetActiveRangeDataAsJson() As String
        Try
            Dim activeRange As office.Range = ExcelApp.Selection

            If activeRange Is Nothing Then
                Return "{""error"": ""No range currently selected""}"
            End If

            Dim jsonBuilder As New StringBuilder()
            jsonBuilder.Append("{""data"": [")

            Dim rowCount As Integer = activeRange.Rows.Count
            Dim colCount As Integer = activeRange.Columns.Count

            ' Limit to prevent excessive data transfer
            Dim maxRows As Integer = Math.Min(rowCount, 1000)
            Dim maxCols As Integer = Math.Min(colCount, 50)

            For row As Integer = 1 To maxRows
                jsonBuilder.Append("[")

                For col As Integer = 1 To maxCols
                    Dim cellValue = activeRange.Cells(row, col).Value2
                    Dim cellText As String = If(cellValue IsNot Nothing, cellValue.ToString(), "")

                    jsonBuilder.Append(JsonConvert.ToString(cellText))

                    If col < Math.Min(colCount, maxCols) Then
                        jsonBuilder.Append(",")
                    End If
                Next

                jsonBuilder.Append("]")

                If row < Math.Min(rowCount, maxRows) Then
                    jsonBuilder.Append(",")
                End If
            Next

            jsonBuilder.Append("]}")

            ' The log line includes the selection's address so the page log shows which cells were
            ' sent.
            LogMessageToUI($"Active range data prepared: {Math.Min(rowCount, 1000)} rows x {Math.Min(colCount, 50)} columns from {activeRange.Address()}", "Info")

            Return jsonBuilder.ToString()
        Catch ex As Exception
            LogMessageToUI($"Error getting active range data: {ex.Message}", "Error")
            Return $"{{""error"": {JsonConvert.ToString("Failed to get active range data: " & ex.Message)}}}"
        End Try
    End Function

    ''' <summary>
    ''' Same shape and error handling as the whole-sheet export, with tighter caps of 500 rows and
    ''' 30 columns, and the range's address added to the log line.
    ''' </summary>
    Private Function GetUsedRangeDataAsJson() As String
        Try
            Dim activeSheet As office.Worksheet = ExcelApp.ActiveSheet
            Dim usedRange As office.Range = activeSheet.UsedRange

            If usedRange Is Nothing Then
                Return "{""error"": ""No used range found in active sheet""}"
            End If

            Dim jsonBuilder As New StringBuilder()
            jsonBuilder.Append("{""data"": [")

            Dim rowCount As Integer = usedRange.Rows.Count
            Dim colCount As Integer = usedRange.Columns.Count

            ' Limit to prevent excessive data transfer
            Dim maxRows As Integer = Math.Min(rowCount, 500)
            Dim maxCols As Integer = Math.Min(colCount, 30)

            For row As Integer = 1 To maxRows
                jsonBuilder.Append("[")

                For col As Integer = 1 To maxCols
                    Dim cellValue = usedRange.Cells(row, col).Value2
                    Dim cellText As String = If(cellValue IsNot Nothing, cellValue.ToString(), "")

                    jsonBuilder.Append(JsonConvert.ToString(cellText))

                    If col < Math.Min(colCount, maxCols) Then
                        jsonBuilder.Append(",")
                    End If
                Next

                jsonBuilder.Append("]")

                If row < Math.Min(rowCount, maxRows) Then
                    jsonBuilder.Append(",")
                End If
            Next

            jsonBuilder.Append("]}")

            LogMessageToUI($"Used range data prepared: {Math.Min(rowCount, 500)} rows x {Math.Min(colCount, 30)} columns from {usedRange.Address()}", "Info")

            Return jsonBuilder.ToString()
        Catch ex As Exception
            LogMessageToUI($"Error getting used range data: {ex.Message}", "Error")
            Return $"{{""error"": {JsonConvert.ToString("Failed to get used range data: " & ex.Message)}}}"
        End Try
    End Function
End Class

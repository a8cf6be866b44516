' Makes a values-only copy of the active Excel workbook and leaves the original alone.
' TakeSnapshot first uses CountRefreshing to warn about cells that still show "Refreshing". It
' then saves a temp copy and opens it with events, screen updating and automatic calculation
' turned off. FreezeSheet runs on each worksheet of the copy and replaces its formulas with their
' values. RestoreApp puts the application settings back on both the failure path and the success
' path, before the save dialog appears, and TryDelete removes the temp file after a failure or a
' successful save.
Imports Microsoft.Office.Interop

Public Module WorkbookSnapshot

    ''' <summary>
    ''' Saves an editable copy of the active workbook. Formula sheets are frozen to
    ''' values in the copy only.
    ''' </summary>
    Public Sub TakeSnapshot(app As Excel.Application)
        Dim sourceWb As Excel.Workbook = Nothing
        Try
            sourceWb = app.ActiveWorkbook
        Catch
        End Try

        If sourceWb Is Nothing Then
            MsgBox("Open the workbook you want a snapshot of first.", vbInformation, "NorriRia Snapshot")
            Exit Sub
        End If

        ' The check runs on the source before copying, because freezing would store that
        ' placeholder text as a plain value.
        Dim refreshingCount = CountRefreshing(sourceWb)
        If refreshingCount > 0 Then
            Dim answer = MsgBox(refreshingCount & If(refreshingCount = 1, " cell is", " cells are") & " still loading and would be saved as ""Refreshing""." & vbCrLf & vbCrLf & "Take the snapshot anyway? Choose No to wait a few seconds and try again.", vbYesNo + vbQuestion, "NorriRia Snapshot")
            If answer <> vbYes Then Exit Sub
        End If

        ' For "Sales.xlsm" the suggested name becomes "Sales_snapshot_" plus a timestamp plus
        ' ".xlsm"; a name with no extension falls back to ".xlsx". The temp name adds a GUID so
        ' repeated snapshots don't collide, and it keeps the source extension.
        Dim ext = System.IO.Path.GetExtension(sourceWb.Name)
        If String.IsNullOrEmpty(ext) Then ext = ".xlsx"
        Dim baseName = System.IO.Path.GetFileNameWithoutExtension(sourceWb.Name)
        Dim suggestedName = baseName & "_snapshot_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss") & ext
        Dim tempPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "NorriRia-snapshot-" & Guid.NewGuid().ToString("N") & ext)

        ' These are captured before anything changes so RestoreApp can put back the user's own
        ' settings.
        Dim origCalc = app.Calculation
        Dim origEvents = app.EnableEvents
        Dim origScreen = app.ScreenUpdating
        Dim snapshotWb As Excel.Workbook = Nothing
        Dim frozenProtected As New List(Of String)

        Try
            ' SaveCopyAs does not change the source workbook's filename or dirty state.
            sourceWb.SaveCopyAs(tempPath)

            app.ScreenUpdating = False
            app.EnableEvents = False
            app.Calculation = Excel.XlCalculation.xlCalculationManual

            ' The copy opens writable, with link updating set to 0, and is kept off the
            ' recent-files list.
            snapshotWb = app.Workbooks.Open(tempPath, 0, False, AddToMru:=False)
            For Each ws As Excel.Worksheet In snapshotWb.Worksheets
                ' A False result means the sheet was protected and could not be unprotected, so
                ' its name is reported at the end.
                If Not FreezeSheet(ws) Then frozenProtected.Add(ws.Name)
            Next
            ' This clears the copy marquee left on the clipboard by FreezeSheet's Copy call.
            app.CutCopyMode = 0
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "WorkbookSnapshot.TakeSnapshot")
            ' On failure the half-made copy is closed unsaved, the temp file is deleted, and
            ' settings are restored before the error is shown.
            If snapshotWb IsNot Nothing Then
                Try : snapshotWb.Close(False) : Catch : End Try
            End If
            TryDelete(tempPath)
            RestoreApp(app, origCalc, origEvents, origScreen)
            MsgBox("The snapshot could not be created: " & ex.Message, vbExclamation, "NorriRia Snapshot")
            Exit Sub
        End Try

        RestoreApp(app, origCalc, origEvents, origScreen)
        Try
            snapshotWb.Activate()
            DirectCast(snapshotWb.Worksheets(1), Excel.Worksheet).Activate()
        Catch
        End Try

        ' Excel's own save dialog, with the suggested filename pre-filled.
        Dim initialDir = If(String.IsNullOrEmpty(sourceWb.Path), Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), sourceWb.Path)
        Dim filterText As String
        If ext.Equals(".xlsm", StringComparison.OrdinalIgnoreCase) Then
            filterText = "Excel Macro-Enabled Workbook (*.xlsm),*.xlsm"
        ElseIf ext.Equals(".xlsb", StringComparison.OrdinalIgnoreCase) Then
            filterText = "Excel Binary Workbook (*.xlsb),*.xlsb"
        ElseIf ext.Equals(".xls", StringComparison.OrdinalIgnoreCase) Then
            filterText = "Excel 97-2003 Workbook (*.xls),*.xls"
        Else
            filterText = "Excel Workbook (*.xlsx),*.xlsx"
        End If

        ' GetSaveAsFilename returns the path as a String, or the Boolean False on cancel, which is
        ' why the type is tested below.
        Dim chosen As Object = app.GetSaveAsFilename(System.IO.Path.Combine(initialDir, suggestedName), filterText, 1, "Save NorriRia snapshot")

        Dim saved = False
        If TypeOf chosen Is String AndAlso Not String.IsNullOrWhiteSpace(CStr(chosen)) Then
            Try
                app.DisplayAlerts = False
                ' The copy is saved in its own file format, which follows the source extension.
                ' DisplayAlerts is off to skip the overwrite prompt and is always turned back on
                ' in Finally.
                snapshotWb.SaveAs(CStr(chosen), snapshotWb.FileFormat)
                saved = True
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "WorkbookSnapshot.SaveAs")
                MsgBox("The snapshot is open but could not be saved there: " & ex.Message & vbCrLf & "Use File > Save As to save it.", vbExclamation, "NorriRia Snapshot")
            Finally
                app.DisplayAlerts = True
            End Try
        End If

        ' When nothing was saved, the temp file is kept because the open snapshot workbook still
        ' uses it.
        If saved Then TryDelete(tempPath)

        Dim msg = If(saved, "Snapshot saved as " & System.IO.Path.GetFileName(CStr(chosen)) & ".", "The snapshot is open. Save it with File > Save As; suggested name: " & suggestedName)
        If frozenProtected.Count > 0 Then msg &= vbCrLf & vbCrLf & "These protected sheets kept their formulas because they could not be unprotected: " & String.Join(", ", frozenProtected)
        msg &= vbCrLf & vbCrLf & "Your original workbook has not been changed."
        MsgBox(msg, vbInformation, "NorriRia Snapshot")
    End Sub

    ''' <summary>
    ''' Returns True when the sheet was frozen or is empty. It returns False only when the sheet is
    ''' protected and Unprotect throws, for example when a password is needed. A hidden sheet is
    ''' shown just for the copy and paste, and Finally restores its original visibility setting.
    ''' </summary>
    Private Function FreezeSheet(ws As Excel.Worksheet) As Boolean
        Dim wasHidden = (ws.Visible <> Excel.XlSheetVisibility.xlSheetVisible)
        Dim origVisible = ws.Visible
        Try
            If ws.ProtectContents Then
                Try
                    ws.Unprotect()
                Catch
                    Return False
                End Try
            End If

            Dim usedRange As Excel.Range = ws.UsedRange
            If usedRange Is Nothing OrElse CLng(usedRange.Cells.CountLarge) = 0 Then Return True

            If wasHidden Then ws.Visible = Excel.XlSheetVisibility.xlSheetVisible
            usedRange.Copy()
            ' Pasting values over the same range replaces each formula with its current result.
            usedRange.PasteSpecial(Excel.XlPasteType.xlPasteValues, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Return True
        Finally
            If wasHidden Then
                Try : ws.Visible = origVisible : Catch : End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Only formula cells with text results are scanned, matched case-insensitively. SpecialCells
    ''' throws on a sheet with none, which skips that sheet. Any other error ends the scan and
    ''' returns the count so far.
    ''' </summary>
    Private Function CountRefreshing(wb As Excel.Workbook) As Integer
        Dim count As Integer = 0
        Try
            For Each ws As Excel.Worksheet In wb.Worksheets
                Dim formulaCells As Excel.Range = Nothing
                Try
                    formulaCells = ws.UsedRange.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlTextValues)
                Catch
                    Continue For
                End Try
                For Each cell As Excel.Range In formulaCells.Cells
                    If String.Equals(TryCast(cell.Value2, String), "Refreshing", StringComparison.OrdinalIgnoreCase) Then count += 1
                Next
            Next
        Catch
        End Try
        Return count
    End Function

    ''' <summary>
    ''' Each setting has its own Try so one failing assignment does not stop the others.
    ''' </summary>
    Private Sub RestoreApp(app As Excel.Application, calc As Excel.XlCalculation, events As Boolean, screen As Boolean)
        Try : app.Calculation = calc : Catch : End Try
        Try : app.EnableEvents = events : Catch : End Try
        Try : app.ScreenUpdating = screen : Catch : End Try
    End Sub

    ''' <summary>
    ''' Errors such as a locked file are ignored, and the file is simply left behind.
    ''' </summary>
    Private Sub TryDelete(file As String)
        Try
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        Catch
        End Try
    End Sub

End Module

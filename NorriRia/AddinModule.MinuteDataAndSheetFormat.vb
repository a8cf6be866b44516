' Provides an Excel ribbon's market-data commands and a sheet-formatting routine. JustFormat
' styles the contiguous block around A1 of the active sheet: it autofits columns, adds borders,
' colours the font and header row, and freezes the first row and column. MinuteData_OnClick checks
' the symbol count and data subscription, then writes a minute-interval QM_List formula next to
' the active cell. AdxRibbonButton5_OnClick opens a cash-flow workbook from the configured API
' address for the selected symbol and copies a fixed block from it. It then pastes that block
' where the DownloadedDataPlacement setting says. Handlers that change DisplayAlerts save the old
' value first and restore it in Finally, so early exits inside Try still restore it.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports ADODB

Imports System.Net.Mail

Imports NorriRia.Streamer.Client
Imports NorriRia.CurlWrap


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Works on whatever sheet is active, and swallows every exception. Apart from the first
    ''' autofit, each step targets A1's CurrentRegion, so a blank row or column ends the formatted
    ''' block. The Finally turns ScreenUpdating on in case a caller disabled it.
    ''' </summary>
    Public Sub JustFormat()


        Try




            Dim cols As Integer
            ' End(xlToLeft) from XFD1, the last column of row 1, stops at the rightmost non-blank
            ' header: headers in A1:F1 give cols = 6. An empty row 1 lands on column A and gives
            ' 1.
            cols = ExcelApp.ActiveWorkbook.ActiveSheet.Range("XFD1").End(XlDirection.xlToLeft).column
            ' Resize(, cols) widens column A's range to cols columns, so the example above
            ' autofits A through F.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").EntireColumn.Resize(, cols).autofit


            For i As Integer = 1 To cols  'headers

                If InStr(1, ExcelApp.Cells(1, i).value, "igh", CompareMethod.Text) <> 0 Or InStr(1, ExcelApp.Cells(1, i).value, "ow", CompareMethod.Text) <> 0 Or InStr(1, ExcelApp.Cells(1, i).value, "lose", CompareMethod.Text) <> 0 Or InStr(1, ExcelApp.Cells(1, i).value, "pen", CompareMethod.Text) <> 0 Then

                End If
                If InStr(1, ExcelApp.Cells(1, i).value, "olume", CompareMethod.Text) <> 0 Then

                End If
            Next


            With ExcelApp.Range("A1").CurrentRegion
                .HorizontalAlignment = XlHAlign.xlHAlignCenter
                .HorizontalAlignment = XlHAlign.xlHAlignCenter
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlInsideVertical)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlHairline
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlInsideHorizontal)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlHairline
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
            End With
            With ExcelApp.Range("A1").CurrentRegion.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .Weight = XlBorderWeight.xlThin
            End With
            With ExcelApp.Range("A1").CurrentRegion.Font
                .Color = -11711155
            End With
            ' Intersect keeps the fill to the header cells inside the block rather than the whole
            ' of row 1.
            With ExcelApp.Intersect(ExcelApp.Range("A1").CurrentRegion, ExcelApp.Rows(1)).Interior
                .Color = 13434879
            End With

            ' A split after one row and one column, then FreezePanes, keeps the header row and
            ' first column visible while scrolling.
            With (ExcelApp.ActiveWindow)
                .SplitColumn = 1
                .SplitRow = 1
            End With
            ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").select()
            ExcelApp.ActiveWindow.FreezePanes = True
            ExcelApp.ActiveWindow.DisplayGridlines = False

        Catch ex As Exception

        Finally
            ExcelApp.ScreenUpdating = True ' it is important to turn screen updating back on
        End Try
    End Sub

    Private Sub MinuteData_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean) Handles MinuteData.OnClick

        Dim doUpdateFormulas As Boolean = True


        Dim numbstocks As Integer
        ' The symbol count must be 1 to 10; 0 or 11 stop the call before any Excel setting is
        ' changed.
        numbstocks = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
        If numbstocks > 10 Then
            MsgBox("Maximum Of 10 Stocks allowed per Call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Else
            If numbstocks = 0 Then
                MsgBox("No stocks To Call", MsgBoxStyle.SystemModal, "NorriRia")
                Exit Sub
            End If
        End If


        ' Saved before alerts are turned off and restored in the outer Finally, which also runs on
        ' the Exit Sub for an inactive subscription.
        Dim old_DisplayAlerts = ExcelApp.DisplayAlerts

        ExcelApp.DisplayAlerts = False

        ' Clears any pending copy marquee so it cannot interfere with the formula entry.
        ExcelApp.CutCopyMode = False

        Try
            If publicvars.QuoteMedia.IsActive Then
                'continue
            Else
                MsgBox("Intraday minute by minute history is available via additional Quotemedia data bundle. You can get it from  https://addin.example/quotemedia.")
                Exit Sub
            End If

            Try


                Dim Stock As String
                ' The symbol is read before the selection moves. The formula lands one row down
                ' and one column right, so a symbol in B3 puts the formula in C4. The symbol is
                ' embedded in quotes as a literal argument, with 1 as the interval.
                Stock = ExcelApp.ActiveCell.Value


                ExcelApp.ActiveCell.Offset(1, 1).Select()

                ExcelApp.ActiveCell.FormulaR1C1 = "=QM_List(""getIntervals"",""symbol"",""" & Stock & """,""interval"",1)"

            Catch ex As Exception
                ' Rethrowing hands any failure to the outer Catch, which shows the symbol message.
                Throw
            End Try


        Catch ex As Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Try
                ExcelApp.DisplayAlerts = old_DisplayAlerts
            Catch ex As Exception

            End Try

        End Try

    End Sub


    Private Sub AdxRibbonButton6_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Requires a Type2 licence, then shows the date picker modelessly, so Show returns at once.
    ''' </summary>
    Private Sub AdxRibbonButton8_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim NewForm As New frm_date_picker
        NewForm.Show()

        Exit Sub
    End Sub

    ''' <summary>
    ''' The licence check runs before the notice, so unlicensed users see the licence error instead.
    ''' </summary>
    Private Sub AdxRibbonButton3_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        MsgBox("This function is being revised and will be available soon.", MsgBoxStyle.SystemModal, "NorriRia")

    End Sub

    Private Sub AdxRibbonButton4_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)


    End Sub

    Private Sub AdxRibbonButton5_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)


        Dim shoretext, result As String

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Checks run in this order: a numeric value is rejected, then a multi-cell selection, then
        ' an empty value.
        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        Else
            If ExcelApp.Selection.count > 1 Then
                MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
                Exit Sub
            Else
                If ExcelApp.Selection.value = "" Then
                    MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
                    Exit Sub
                End If
            End If
        End If


        Dim old_DisplayAlerts = ExcelApp.DisplayAlerts
        Try
            ExcelApp.DisplayAlerts = False

            ' The URL is mainurlforapisetting + "CashFlow/" + symbol. The opened workbook becomes
            ' active, so the ActiveWorkbook calls up to Close refer to it.
            ExcelApp.Workbooks.Open(publicvars.mainurlforapisetting & "CashFlow/" & ExcelApp.Selection.value)


            ExcelApp.ScreenUpdating = True


            ' A1:K80 is copied, then the workbook is closed without saving. The previously active
            ' workbook is active again for the paste below.
            ExcelApp.ActiveWorkbook.ActiveSheet.range("A1:k80").Copy()
            ExcelApp.ActiveWorkbook.Close(False)

            ' The three placement values are tested independently; any other setting value pastes
            ' nothing.
            If My.Settings.DownloadedDataPlacement = "Sheet" Then
                ExcelApp.ActiveWorkbook.Sheets.Add()
                ExcelApp.ActiveWorkbook.ActiveSheet.Paste()

                ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1:H80").EntireColumn.AutoFit()
                ExcelApp.ActiveWorkbook.ActiveSheet.Range("a1").select()
            End If
            If My.Settings.DownloadedDataPlacement = "Selection" Then


                Dim ActC, ActR As Integer
                ActC = ExcelApp.ActiveCell.Column
                ActR = ExcelApp.ActiveCell.Row
                ' Pasting starts one row down and one column right of the active cell. Autofit
                ' covers 85 columns from the original cell: a cell in B2 pastes at C3 and autofits
                ' columns B through CH.
                ExcelApp.ActiveCell.Offset(1, 1).Select()
                ExcelApp.ActiveSheet.Paste()
                ExcelApp.Range(ExcelApp.Cells(ActR, ActC), ExcelApp.Cells(ActR, ActC + 84)).EntireColumn.AutoFit()
                ExcelApp.ActiveCell.Select()

            End If
            If My.Settings.DownloadedDataPlacement = "Ask" Then

                Dim rnth As XlDirection

                Dim IdxR As String
                Dim SelectR As Range

                ' Type 8 makes InputBox return a Range, or False on cancel. The TypeOf test treats
                ' cancel as exit and clears the copy marquee.
                Dim pickedR As Object = ExcelApp.InputBox("Select only one cell for results.", "NorriRia", , , , , , 8)
                If Not TypeOf pickedR Is Range Then
                    ExcelApp.CutCopyMode = False
                    Exit Sub
                End If
                SelectR = CType(pickedR, Range)

                ' InputCheckResultCells decides whether the picked cell is acceptable; on False
                ' the copy is dropped and nothing is pasted.
                If InputCheckResultCells(SelectR) = False Then
                    ExcelApp.CutCopyMode = False
                    Exit Sub
                End If


                Dim cldx As Integer
                cldx = ExcelApp.Range(SelectR.Address).Column

                Dim rdx As Integer
                rdx = ExcelApp.Range(SelectR.Address).Row

                ' As with Selection, the paste goes one row down and one column right of the
                ' picked cell, and autofit spans 85 columns from it.
                ExcelApp.Range(SelectR.Address).Offset(1, 1).Select()

                ExcelApp.ActiveSheet.Paste()


                ExcelApp.Range(ExcelApp.Cells(rdx, cldx), ExcelApp.Cells(rdx, cldx + 84)).EntireColumn.AutoFit()
                ExcelApp.ActiveCell.Select()

            End If

        Catch ex As Exception
            ' Any failure, including Open failing for an unknown symbol, produces this single
            ' message; alerts are restored in Finally.
            MsgBox("Please check the Symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            ExcelApp.DisplayAlerts = old_DisplayAlerts
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as button 3: a Type4 licence check, then a notice that the function is
    ''' unavailable.
    ''' </summary>
    Private Sub AdxRibbonButton9_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As System.Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        MsgBox("This function is being revised and will be available soon.", MsgBoxStyle.SystemModal, "NorriRia")

    End Sub

End Class

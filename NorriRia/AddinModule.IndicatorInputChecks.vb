' Holds the add-in's helpers for writing indicator results and for checking a selected range
' before an indicator runs, plus a few ribbon handlers. PlaceTechResultMulti writes a result array
' into the first free column of the given cell's row on the sheet named by the ResultCellSheet
' setting, with optional header cells above it. The InputCheck functions read a range's Value as
' an array and require at least 15 cells. They copy the cells into a typed array to test the
' contents and count the columns, returning False and usually showing a message on failure. The
' SetupEnv methods save the settings that control headers and multi mode.
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Writes 1, 2 or 3 columns depending on numberOfCols; any other value writes nothing. Header,
    ''' Header1 and Header2 go in the row above the first, second and third result columns.
    ''' </summary>
    Public Sub PlaceTechResultMulti(cell As Excel.Range, result As Array, Optional numberOfCols As Integer = 1, Optional Header As String = "",
                                    Optional Header1 As String = "", Optional Header2 As String = "")

        Dim resultCell As Excel.Range

        resultCell = cell

        ' Starts at column IV of the row and moves left to the last filled cell, then one column
        ' right. For example, if row 5 holds data in A to C, the results start at D5.
        resultCell = ExcelApp.Sheets(My.Settings.ResultCellSheet).Range("IV" & cell.Row).End(Excel.XlDirection.xlToLeft).Offset(0, 1)


        If numberOfCols = 1 Then
            ' A 1-D array is written by Excel as a row, so Transpose turns it into a column.
            ' UBound(result) extra rows below resultCell size the block, so a 0-based array of 20
            ' values fills 20 rows.
            ExcelApp.Sheets(My.Settings.ResultCellSheet).Range(resultCell, resultCell.Offset(UBound(result), 0)) = ExcelApp.WorksheetFunction.Transpose((result))
            If My.Settings.PlaceHeadersOnTechResults Then
                resultCell.Offset(-1, 0).Value = Header
                FormatTitleCell(resultCell)
            End If

        End If

        If numberOfCols = 2 Then

            ' The result goes through Array2DTranspose and then worksheet Transpose before being
            ' written into a block two columns wide. The block is UBound(result) + 1 rows deep,
            ' using the upper bound of the first dimension.
            ExcelApp.Sheets(My.Settings.ResultCellSheet).Range(resultCell, resultCell.Offset(UBound(result), 1)) =
                ExcelApp.WorksheetFunction.Transpose(Array2DTranspose(result))

            If My.Settings.PlaceHeadersOnTechResults Then
                resultCell.Offset(-1, 0).Value = Header
                resultCell.Offset(-1, 1).Value = Header1

                FormatTitleCell(resultCell)
                FormatTitleCell(resultCell.Offset(0, 1))
            End If
        End If

        If numberOfCols = 3 Then

            ExcelApp.Sheets(My.Settings.ResultCellSheet).Range(resultCell, resultCell.Offset(UBound(result), 2)) =
                ExcelApp.WorksheetFunction.Transpose(Array2DTranspose(result))

            If My.Settings.PlaceHeadersOnTechResults Then
                resultCell.Offset(-1, 0).Value = Header
                resultCell.Offset(-1, 1).Value = Header1
                resultCell.Offset(-1, 2).Value = Header2

                FormatTitleCell(resultCell)
                FormatTitleCell(resultCell.Offset(0, 1))
                FormatTitleCell(resultCell.Offset(0, 2))
            End If
        End If


    End Sub

    ''' <summary>
    ''' Turns headers on and multi mode off, and does not use the default tech values. Save persists
    ''' the settings so they remain in place in later sessions.
    ''' </summary>
    Public Sub SetupEnvForSingle()
        My.Settings.PlaceHeadersOnTechResults = True
        My.Settings.MultiMode = False
        My.Settings.UseDefaultValuesforTech = False
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Same as SetupEnvForSingle except MultiMode and UseDefaultValuesforTech are set to True.
    ''' </summary>
    Public Sub SetupEnvForMulti()
        My.Settings.PlaceHeadersOnTechResults = True
        My.Settings.MultiMode = True
        My.Settings.UseDefaultValuesforTech = True
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Opens the ApplyLicense form with no license check before it.
    ''' </summary>
    Private Sub AdxRibbonSplitButton13_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton13.OnClick
        Dim ApplyOptions As New ApplyLicense

        ApplyOptions.Show()

    End Sub

    Private Sub AdxRibbonButton13_OnClick1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton13.OnClick

        ' The Type3 license check runs first, so an invalid license shows the error and the form
        ' is never created.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim frm As New frm_grouprun
        frm.Show()
    End Sub

    Private Sub AdxRibbonButton15_OnClick1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton15.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        PatternReport()
    End Sub


    ''' <summary>
    ''' Accepts only a block of at least 15 cells with exactly four columns, every cell holding a
    ''' number.
    ''' </summary>
    Function InputCheckOHLC(myRange As Excel.Range) As Boolean

        Dim input As Object
        Dim output5(,) As Double

        input = myRange.Value

        Try
            ' Length is late bound. A single cell gives a scalar or Nothing rather than an array,
            ' so this throws and the catch returns False without a message.
            If input.length < 15 Then

                MsgBox("Selected data is very less, more appropriate data needed.", MsgBoxStyle.Exclamation, "NorriRia")

                InputCheckOHLC = False
                Exit Function
            End If
        Catch ex As Exception
            InputCheckOHLC = False
            Exit Function
        End Try

        Try
            ' Range.Value arrays are 1-based, so an upper bound of n becomes 0..n-1. The Double
            ' array then has the same shape and element count, which Array.Copy needs.
            ReDim output5(input.GetUpperBound(0) - 1, input.GetUpperBound(1) - 1)

            ' Array.Copy throws if an element cannot be stored as a Double, such as text, so
            ' non-numeric cells make the check fail without a message.
            Array.Copy(input, output5, input.Length)
        Catch ex As Exception
            InputCheckOHLC = False
            Exit Function
        End Try

        Array.Copy(input, output5, input.Length)

        ' Excel's upper bound for the second dimension becomes the column count after adding 1; a
        ' 20-by-4 selection gives 3 + 1 = 4.
        If UBound(output5, 2) + 1 <> 4 Then

            MsgBox("Expecting four columns of data, try again.", MsgBoxStyle.Exclamation, "NorriRia")

            InputCheckOHLC = False
        Else
            InputCheckOHLC = True
        End If

    End Function

    ''' <summary>
    ''' Follows InputCheckOHLC but copies into DateTime and requires exactly one column. The outer
    ''' Try also turns any other failure into False.
    ''' </summary>
    Function InputCheckDate(myRange As Excel.Range) As Boolean

        Dim input As Object
        Dim output5(,) As DateTime

        Try
            input = myRange.Value

            Try
                If input.length < 15 Then

                    MsgBox("Selected data is very less, more appropriate data needed.", MsgBoxStyle.Exclamation, "NorriRia")

                    InputCheckDate = False
                    Exit Function
                End If
            Catch ex As Exception
                InputCheckDate = False
                Exit Function
            End Try

            ReDim output5(input.GetUpperBound(0) - 1, input.GetUpperBound(1) - 1)

            Try
                ' Date-formatted cells come back from Value as Date, so a column holding plain
                ' numbers or text fails here.
                Array.Copy(input, output5, input.Length)
            Catch ex As Exception
                InputCheckDate = False
                Exit Function
            End Try

            Array.Copy(input, output5, input.Length)

            If UBound(output5, 2) + 1 <> 1 Then

                MsgBox("Expecting one columns of data, try again.", MsgBoxStyle.Exclamation, "NorriRia")

                InputCheckDate = False
                Exit Function
            End If

            InputCheckDate = True
        Catch ex As Exception
            InputCheckDate = False
        End Try
    End Function

    ''' <summary>
    ''' Checks a single column of at least 15 numeric cells, in the same way as InputCheckOHLC.
    ''' </summary>
    Function InputCheckDoubleData(MyRange As Excel.Range) As Boolean

        Dim input As Object
        Dim output5(,) As Double

        input = MyRange.Value

        Try
            If input.length < 15 Then

                MsgBox("Selected data is very less, more appropriate data needed.", vbExclamation, "NorriRia")

                InputCheckDoubleData = False
                Exit Function
            End If
        Catch ex As Exception
            InputCheckDoubleData = False
            Exit Function
        End Try

        Try
            ReDim output5(input.GetUpperBound(0) - 1, input.GetUpperBound(1) - 1)
            Array.Copy(input, output5, input.Length)
        Catch ex As Exception
            InputCheckDoubleData = False
            Exit Function
        End Try

        Array.Copy(input, output5, input.Length)

        If UBound(output5, 2) + 1 <> 1 Then

            MsgBox("Expecting one columns of data, try again.", vbExclamation, "NorriRia")

            InputCheckDoubleData = False
        Else
            InputCheckDoubleData = True
        End If
    End Function

    ''' <summary>
    ''' Accepts either four columns or one column of numbers.
    ''' </summary>
    Function InputCheckASeries(MyRange As Excel.Range) As Boolean

        Dim input As Object

        Dim output5(,) As Double

        input = MyRange.Value

        Try
            If input.length < 15 Then

                MsgBox("Selected data is very less, more appropriate data needed.", vbExclamation, "NorriRia")

                InputCheckASeries = False
                Exit Function
            End If
        Catch ex As Exception
            InputCheckASeries = False
            Exit Function
        End Try

        Try
            ReDim output5(input.GetUpperBound(0) - 1, input.GetUpperBound(1) - 1)
            Array.Copy(input, output5, input.Length)
        Catch ex As Exception
            ' Unlike the other checks, a failed copy here shows a message before returning False.
            MsgBox("Wrong inputs. Try again.", vbExclamation, "NorriRia")
            Return False
        End Try

        Array.Copy(input, output5, input.Length)

        If UBound(output5, 2) + 1 = 4 Or UBound(output5, 2) + 1 = 1 Then
            Return True
        Else
            MsgBox("Incorrect number of columns, try again.", MsgBoxStyle.Exclamation, "NorriRia")
            Return False
        End If

    End Function

    Function InputCheckResultCells(MyRange As Excel.Range) As Boolean

        Dim input As Object

        input = MyRange.Value
        Try
            ' A multi-cell range yields an array whose Length is the cell count, so any block but
            ' one cell is rejected. A single cell yields a scalar or Nothing, which is not an
            ' array, so it is accepted.
            If TypeOf input Is Array AndAlso input.Length <> 1 Then

                MsgBox("Wrong selection.", MsgBoxStyle.Exclamation, "NorriRia")

                InputCheckResultCells = False
                Exit Function
            End If
        Catch ex As Exception
            ' Any exception in the check is treated as an acceptable selection.
            Return True
        End Try

        InputCheckResultCells = True

    End Function


End Class

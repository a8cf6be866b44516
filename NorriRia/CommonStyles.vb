' Provides one lazily created shared table style which formats an Excel range: the first row
' becomes a wrapped, shaded and centred description row, and the data cells below are centred.
Imports Microsoft.Office.Interop

Public Class CommonStyles
    Private Shared _guruFunctionTableStyle As IRangeStyle
    Public Shared ReadOnly Property GuruFunctionTableStyle As IRangeStyle
        Get
            ' The instance is built on first access and reused by every later caller.
            If _guruFunctionTableStyle Is Nothing Then
                _guruFunctionTableStyle = New GuruFunctionTableStyle()
            End If
            Return _guruFunctionTableStyle
        End Get
    End Property
End Class

Public Class GuruFunctionTableStyle
    Implements IRangeStyle
    'Apply table style
    Sub Apply(ByRef range As Excel.Range) Implements IRangeStyle.Apply
        Dim ws = range.Worksheet
        Dim topLeft = range.Cells(1, 1)
        ' The description row is the range's first row, spanning the range's full width.
        Dim descriptionRange = ws.Range(topLeft, topLeft.Offset(0, range.Columns.Count - 1))
        Dim bodyRange = ws.Range(topLeft.Offset(1, 0), topLeft.Offset(range.Rows.Count, range.Columns.Count - 1))

        range.ColumnWidth = 14

        descriptionRange.WrapText = True
        descriptionRange.Interior.Color = RGB(255, 255, 204)
        descriptionRange.Font.Bold = False
        descriptionRange.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        descriptionRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        descriptionRange.EntireRow.AutoFit()
        ' The first column is skipped, so for a 5×3 range at A1 only B2:C5 are centred.
        ws.Range(topLeft.Offset(1, 1), topLeft.Offset(range.Rows.Count - 1, range.Columns.Count - 1)).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

        range.BorderAround()
    End Sub
End Class

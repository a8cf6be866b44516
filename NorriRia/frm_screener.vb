Imports System.Data
Imports System.Linq

''' <summary>
''' The stock and fundamental screeners: the ribbon stores the downloaded table in
''' publicvars.screenerData before it creates this form, so the table is taken in the constructor and
''' a later screener cannot replace it. The grid filters and sorts it; Send to Excel writes the rows
''' that the grid shows, placed as My.Settings.DownloadedDataPlacement says.
''' </summary>
Public Class frm_screener
    Private ReadOnly _tableData As DataTable

    Public Sub New()
        InitializeComponent()
        _tableData = publicvars.screenerData
    End Sub

    Private Sub frm_screener_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GridControl1.DataSource = _tableData
    End Sub

    Private Sub SendToExcelButton_Click(sender As Object, e As EventArgs) Handles SendToExcelButton.Click
        Try
            Dim shownRows As DataTable = _tableData.Clone()
            For i As Integer = 0 To GridView1.DataRowCount - 1
                Dim rowHandle As Integer = GridView1.GetVisibleRowHandle(i)
                shownRows.Rows.Add(shownRows.Columns.Cast(Of DataColumn)().Select(Function(column) GridView1.GetRowCellValue(rowHandle, column.ColumnName)).ToArray())
            Next
            ExcelHelper.PrintDataTableWithSetting(shownRows, "Screener Data")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox(String.Format("Cannot export data to Excel: {0}{1}", Environment.NewLine, ex.Message), MsgBoxStyle.OkOnly, "NorriRia")
        End Try
    End Sub
End Class

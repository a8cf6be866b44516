Imports DevExpress.XtraCharts

''' <summary>
''' The chart that the ribbon's chart buttons open. Before Show the callers set
''' publicvars.CallingButtonCaption ("Line Plot", "Bar Plot", "Real Time Chart") or
''' publicvars.chart_Type_Val ("candle", or 1 to 5 from MakeReadyMadeChart, which sets it after New),
''' so both are read at Load. Both are cleared there, so a later button never sees a value that it did
''' not set.
''' </summary>
Public Class frm_line_chart

    Private Sub frm_line_chart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim chartType As String = publicvars.chart_Type_Val
        Dim caption As String = publicvars.CallingButtonCaption
        publicvars.chart_Type_Val = ""
        publicvars.CallingButtonCaption = ""
        Try
            Select Case chartType
                Case "1", "2", "3", "4", "5"
                    ' chart_canvas downloads and draws the ready-made price charts of the selected
                    ' symbols for these codes.
                    Dim canvas As New chart_canvas
                    canvas.chart_Type_Val = chartType
                    canvas.Show()
                    CloseAfterLoad()
                Case "candle"
                    ShowCandleChart()
                    CloseAfterLoad()
                Case Else
                    If caption <> "" Then Me.Text = caption
                    PlotSelection(If(caption = "Bar Plot", ViewType.Bar, ViewType.Line))
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.SystemModal, "NorriRia")
            CloseAfterLoad()
        End Try
    End Sub

    ''' <summary>
    ''' The form cannot close while Load is still running, so Close is posted to run after the
    ''' handler returns. Zero opacity keeps the form from showing in the meantime.
    ''' </summary>
    Private Sub CloseAfterLoad()
        Me.Opacity = 0
        Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
    End Sub

    ''' <summary>
    ''' Plots the selected cells. With more than one column the first column gives the arguments
    ''' (dates or labels) and each other column a series; a single column is plotted against 1, 2,
    ''' 3... A first row holding text names the series. Cells that are not numbers leave a gap.
    ''' </summary>
    Private Sub PlotSelection(view As ViewType)
        Dim values As Object(,) = TryCast(AddinModule.CurrentInstance.ExcelApp.Selection.Value, Object(,))
        If values Is Nothing Then Throw New Exception("Select a series with data to make this chart.")

        Dim firstRow As Integer = values.GetLowerBound(0), lastRow As Integer = values.GetUpperBound(0)
        Dim firstCol As Integer = values.GetLowerBound(1), lastCol As Integer = values.GetUpperBound(1)
        Dim seriesCol As Integer = If(lastCol > firstCol, firstCol + 1, firstCol)
        Dim hasHeader As Boolean = False
        For c As Integer = seriesCol To lastCol
            If values(firstRow, c) IsNot Nothing AndAlso Not IsNumeric(values(firstRow, c)) Then hasHeader = True
        Next
        Dim dataRow As Integer = If(hasHeader, firstRow + 1, firstRow)

        For c As Integer = seriesCol To lastCol
            Dim series As New Series(If(hasHeader, CStr(values(firstRow, c)), "Series " & (c - seriesCol + 1)), view)
            For r As Integer = dataRow To lastRow
                Dim argument As Object = If(seriesCol > firstCol, values(r, firstCol), r - dataRow + 1)
                If argument Is Nothing OrElse Not IsNumeric(values(r, c)) Then Continue For
                series.Points.Add(New SeriesPoint(argument, New Double() {CDbl(values(r, c))}))
            Next
            ChartControl1.Series.Add(series)
        Next
        If view <> ViewType.Bar Then CType(ChartControl1.Diagram, XYDiagram).AxisY.WholeRange.AlwaysShowZeroLevel = False
    End Sub

    ''' <summary>
    ''' Asks for the open, high, low, close columns and the dates as the single-series indicator
    ''' buttons do, and shows the candles in frm_candle_chart, whose menu works on the first control
    ''' of its SplitContainer1.Panel2 and on the "Stock Prices" series with date arguments.
    ''' </summary>
    Private Sub ShowCandleChart()
        With AddinModule.CurrentInstance
            .SetupEnvForSingle()
            Dim ohlc(,) As Double = .OHLCDoubleData()
            Dim dates = TryCast(.DateData(), Date(,))
            If dates Is Nothing Then Throw New Exception("Incorrect inputs, try again.")

            Dim prices As New Series("Stock Prices", ViewType.CandleStick)
            For i As Integer = 0 To Math.Min(ohlc.GetUpperBound(0), dates.GetUpperBound(0))
                ' A financial point takes its values in the order low, high, open, close.
                prices.Points.Add(New SeriesPoint(dates(i, 0), New Double() {ohlc(i, 2), ohlc(i, 1), ohlc(i, 0), ohlc(i, 3)}))
            Next
            Dim chart As New ChartControl
            chart.Series.Add(prices)
            CType(chart.Diagram, XYDiagram).AxisY.WholeRange.AlwaysShowZeroLevel = False
            chart.Dock = System.Windows.Forms.DockStyle.Fill

            Dim candles As New frm_candle_chart
            chart.ContextMenuStrip = candles.ContextMenuStrip1
            candles.SplitContainer1.Panel2.Controls.Add(chart)
            candles.Show()
        End With
    End Sub
End Class

''' <summary>
''' Builds a DevExpress line chart of stock prices inside the form's lower split panel and offers
''' ways to share or export it. The Chart_Type property must be set before the form loads, because
''' the Load handler reads it to choose which price query to send through
''' AddinModule.CurrentInstance.url_value_data_table. That handler turns each price column of the
''' returned DataTable into one series, using column 0 as the date argument. The toolbar handlers
''' then capture the chart area to temp.jpg and set publicvars.which_social_media before opening
''' frm_text_social. The customize and save handlers look up the chart at index 1 of Panel2's
''' controls.
''' </summary>
Public Class chart_canvas


    Private Sub chart_canvas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim stockvaluesdt = New DataTable
            ' Values "1" and "2" use fixed-range endpoints for the cleaned symbol list. "3" to "5"
            ' build an explicit date range. Any other value leaves the empty DataTable, whose zero
            ' columns trigger the exception below.
            If chart_Type_Val = "1" Then
                stockvaluesdt = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "dayPrice_d_mult/" & genericitems.CleanListOfStocksIndex())
            ElseIf chart_Type_Val = "2" Then
                stockvaluesdt = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & genericitems.CleanListOfStocksIndex())
            ElseIf chart_Type_Val = "3" Or chart_Type_Val = "4" Or chart_Type_Val = "5" Then

                Dim pricestart_year As String = String.Empty
                Dim pricestart_month As String = System.DateTime.Today.Day.ToString
                Dim pricestart_day As String = System.DateTime.Today.Month.ToString
                ' The integer year is converted implicitly to String. For example, value "4" in
                ' year Y gives Y-5.
                If chart_Type_Val = "3" Then pricestart_year = System.DateTime.Today.Year - 3
                If chart_Type_Val = "4" Then pricestart_year = System.DateTime.Today.Year - 5
                If chart_Type_Val = "5" Then pricestart_year = System.DateTime.Today.Year - 10

                Dim priceend_day As String = System.DateTime.Today.Day.ToString
                Dim priceend_month As String = System.DateTime.Today.Month.ToString
                Dim priceend_year As String = System.DateTime.Today.Year.ToString
                ' With today as year Y, month M and day D, type "3" gives a start string of
                ' (Y-3)-M-D and an end string of Y-M-D. Unlike the other branches, this query uses
                ' CleanListOfStocks rather than CleanListOfStocksIndex.
                Dim price_start_date = pricestart_year & "-" & pricestart_day & "-" & pricestart_month
                Dim price_end_date = priceend_year & "-" & priceend_month & "-" & priceend_day
                Dim api_for_quote As String = publicvars.mainurlforapisetting & "mult/from/" & price_start_date & "/to/" & price_end_date
                stockvaluesdt = AddinModule.CurrentInstance.url_value_data_table(api_for_quote & "/" & genericitems.CleanListOfStocks())
            End If

            Dim udflimit As Integer
            ' The exception is caught at the end of this handler and shown in a message box, so no
            ' chart is added.
            If stockvaluesdt Is Nothing OrElse stockvaluesdt.Columns.Count = 0 Then
                Throw New Exception("Could not get data, please check your symbols" & vbLf)
            Else
                udflimit = stockvaluesdt.Columns.Count
            End If

            Dim chart1 = New DevExpress.XtraCharts.ChartControl()

            Dim i2 As Integer = 0
            ' Starting at 1 skips column 0, which holds each row's date and becomes the X argument
            ' of every point.
            For iii = 1 To stockvaluesdt.Columns.Count - 1
                ' For ranged charts ("3" and up), only columns whose names end in "-Close" become
                ' series. The other columns are not plotted.
                If CInt(chart_Type_Val) >= 3 AndAlso (stockvaluesdt.Columns(iii).ColumnName.EndsWith("-Close", StringComparison.Ordinal) = False And CInt(chart_Type_Val) >= 3) Then
                    Continue For
                End If
                Dim series1 As New DevExpress.XtraCharts.Series(stockvaluesdt.Columns(iii).ColumnName, DevExpress.XtraCharts.ViewType.Line)
                series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.Auto
                Dim loop_count As Integer = 0
                For ii = 0 To stockvaluesdt.Rows.Count - 1
                    ' Rows with a blank date cell produce no point, because Convert.ToDateTime
                    ' would fail on them.
                    If stockvaluesdt.Rows(ii).ItemArray(0).ToString = "" Then
                        Continue For
                    Else
                        Dim dateofquote As DateTime = New DateTime
                        dateofquote = Convert.ToDateTime(stockvaluesdt.Rows(ii).ItemArray(0).ToString)
                        ' A blank price leaves a gap for that date in this series only.
                        If stockvaluesdt.Rows(ii).ItemArray(iii) <> "" Then
                            ' Outside English cultures, the value goes through
                            ' XLLContainer.GetDouble. Under an English culture, it is converted
                            ' implicitly to Double.
                            If System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName <> "en" Then
                                series1.Points.Add(New DevExpress.XtraCharts.SeriesPoint(dateofquote, New Double() {XLLModule1.XLLContainer.GetDouble(stockvaluesdt.Rows(ii).ItemArray(iii))}))

                            Else
                                series1.Points.Add(New DevExpress.XtraCharts.SeriesPoint(dateofquote, New Double() {stockvaluesdt.Rows(ii).ItemArray(iii)}))
                            End If
                        End If

                    End If

                    i2 = 8
                Next

                chart1.Series.Add(series1)
            https: 'social.msdn.microsoft.com/Forums/Any/en-US/dbb55199-d90a-4ac0-9d45-0158325570d3/a-better-way-to-convert-a-string-that-uses-a-localized-decimal-separator-to-a-double-or-float?forum=csharpgeneral 
                i2 = 9
            Next
            Dim diag1 = CType(chart1.Diagram, DevExpress.XtraCharts.XYDiagram)
            diag1.EnableAxisXZooming = True
            diag1.EnableAxisYZooming = True
            diag1.EnableAxisXScrolling = True
            diag1.EnableAxisYScrolling = True
            ' Date arguments are measured in minutes, so intraday timestamps from the "1" query
            ' are not merged into whole days.
            diag1.AxisX.DateTimeScaleOptions.MeasureUnit = DevExpress.XtraCharts.DateTimeMeasureUnit.Minute
            diag1.AxisY.WholeRange.Auto = True
            ' The Y range fits the data rather than being stretched down to zero, which keeps
            ' price movements visible.
            diag1.AxisY.WholeRange.AlwaysShowZeroLevel = False

            chart1.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True
            chart1.Legend.AlignmentVertical = DevExpress.XtraCharts.LegendAlignmentVertical.Top
            chart1.Legend.AlignmentHorizontal = DevExpress.XtraCharts.LegendAlignmentHorizontal.Center
            chart1.Legend.Direction = DevExpress.XtraCharts.LegendDirection.LeftToRight
            ' Legend checkboxes let the user hide individual series.
            chart1.Legend.UseCheckBoxes = True

            chart1.AppearanceName = "Light"
            chart1.PaletteName = "Default"

            chart1.LookAndFeel.UseDefaultLookAndFeel = False
            chart1.Dock = DockStyle.Fill

            Dim contextmenu_forchart As Windows.Forms.ContextMenuStrip
            ' The chart shares the form's context menu, which carries the Customize Chart item
            ' handled below.
            contextmenu_forchart = Me.ContextMenuStrip1
            chart1.ContextMenuStrip = contextmenu_forchart

            ' This must be the last step. The customize and save handlers find the chart by its
            ' position in Panel2.Controls.
            SplitContainer1.Panel2.Controls.Add(chart1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Holds "1" to "5". It is read only when the form loads, so later changes do not redraw the
    ''' chart.
    ''' </summary>
    Public chart_Type_Val As String
    Public Property Chart_Type As String
        Get
            Return chart_Type_Val
        End Get
        Set(ByVal value As String)
            chart_Type_Val = value
        End Set
    End Property




    ''' <summary>
    ''' Captures the whole form from the screen, not just the chart, and saves it over temp.jpg in
    ''' the temp folder.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)

        Dim bmp = New Bitmap(Me.Width, Me.Height)
        Using g = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        bmp.Save(XLLModule1.XLLContainer.GetTempFolder() & "\temp.jpg")
        publicvars.which_social_media = "Twitter"
        Dim ashareform As New frm_text_social
        ashareform.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)

        Dim bmp = New Bitmap(Me.Width, Me.Height)
        Using g = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, 0)), New Point(0, 0), New Size(Me.Width, Me.Height))
        End Using

        bmp.Save(XLLModule1.XLLContainer.GetTempFolder() & "\temp.jpg")
        publicvars.which_social_media = "Stocktwits"
        Dim ashareform As New frm_text_social
        ashareform.Show()
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Copies only Panel2 by starting Panel1.Height pixels below the form's client origin. This
        ' matches a layout where Panel2 sits directly under Panel1. The area must be visible on
        ' screen, because CopyFromScreen reads screen pixels.
        Using bmp = New Bitmap(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height)
        Using g = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, SplitContainer1.Panel1.Height)), New Point(0, 0), New Size(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height))
        End Using

        bmp.Save(XLLModule1.XLLContainer.GetTempFolder() & "\temp.jpg")
        End Using
        ' The bitmap is saved and the target set before frm_text_social is shown.
        publicvars.which_social_media = "Twitter"
        Dim ashareform As New frm_text_social
        ashareform.Show()
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Same capture as the Twitter button, with Stocktwits as the target.
        Using bmp = New Bitmap(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height)
        Using g = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, SplitContainer1.Panel1.Height)), New Point(0, 0), New Size(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height))
        End Using

        bmp.Save(XLLModule1.XLLContainer.GetTempFolder() & "\temp.jpg")
        End Using
        publicvars.which_social_media = "Stocktwits"
        Dim ashareform As New frm_text_social
        ashareform.Show()
    End Sub

    Private Sub CustomizeChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomizeChartToolStripMenuItem.Click
        Try
            ' The chart is expected at index 1 of Panel2's controls. If loading failed, the index
            ' or the cast throws and the message box reports it.
            Dim chart As DevExpress.XtraCharts.ChartControl = CType(SplitContainer1.Panel2.Controls(1), DevExpress.XtraCharts.ChartControl)
            ' The DevExpress wizard edits the live chart in place, and the changes stay after the
            ' dialog closes.
            Dim wi = New DevExpress.XtraCharts.Wizard.ChartWizard(chart)
            wi.ShowDialog()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        ' Uses the same index lookup as Customize Chart, but this handler catches no exceptions.
        Dim chart As DevExpress.XtraCharts.ChartControl = CType(SplitContainer1.Panel2.Controls(1), DevExpress.XtraCharts.ChartControl)
        AddinModule.CurrentInstance.SaveChartControlToPNG(chart)
    End Sub


End Class

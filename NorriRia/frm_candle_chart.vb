' Hosts a DevExpress candlestick chart inside an Excel add-in form and lets the user lay extra
' data over it. The overlay handlers share one path: pick a worksheet range with Excel's
' range-picking input box, copy its 1-based values into a zero-based array, and pair each row with
' the date of the same index in the chart's first series. That data then becomes either a new line
' series or text annotations pinned to matching points of the "Stock Prices" series. Other
' handlers do three things: save a screenshot of the form or its lower panel before opening
' frm_text_social, replace the chart title, and open the chart wizard. The chart is always reached
' by position, as the first child control of the form or of SplitContainer1.Panel2.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraCharts.Wizard
Imports Tweetinvi
Imports NorriRia.XLLModule1
Public Class frm_candle_chart
    ''' <summary>
    ''' Kept for the life of the form so BToolStripMenuItem_Click can draw a separate connector
    ''' angle for each annotation from one generator.
    ''' </summary>
    Dim m_Rnd As New Random

    Private Sub frm_candle_chart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Next's upper bound is exclusive, so this picks a QBColor index from 9 to 14 and converts it
    ''' to a Color; a new Random is created on each call.
    ''' </summary>
    Function RandomQBColorBack() As Color
        Dim rnum2 As New Random
        Dim myrand As Integer = rnum2.Next(9, 15) '9=Light Blue, 14=Yellow
        ' QBColor gives a Win32 color value with red in the low byte. FromWin32 reads it in that
        ' order and returns an opaque color.
        Return ColorTranslator.FromWin32(QBColor(myrand))
    End Function
    ''' <summary>
    ''' Same approach as RandomQBColorBack, but over indexes 0 to 4, the darker end of the palette.
    ''' </summary>
    Function RandomQBColorFont() As Color
        Dim rnum2 As New Random
        Dim myrand As Integer = rnum2.Next(0, 5) '0 to 4 uses dark colors
        Return ColorTranslator.FromWin32(QBColor(myrand))
    End Function
    ''' <summary>
    ''' Opens frm_add_symbols without waiting for it; nothing here reads back what the user does
    ''' there.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs)
        Dim f As New frm_add_symbols
        f.Show()
    End Sub
    ''' <summary>
    ''' Adds the selected worksheet column as a line series laid over the chart's existing dates.
    ''' The range is chosen first because the automatic title is read from the cell above it, and
    ''' the chart's dates must be collected before the values can be paired with them.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        ' Overlay a series with a new series

        My.Settings.MultiMode = False

        'Part 1: Get Inputs
        Dim sel1 = Nothing
        Dim sel5
        Dim series_title As String
        Dim ch1 As ChartControl
        Dim time_array() As Date
        Dim i As Integer
        Dim zz2(,)
        Dim series_array_2(,) As Double
        Dim ser1 As Series

        ' MultiMode is cleared just above, so this test is false and the range always comes from
        ' the input box; the other branch would read column 4 of the configured OHLC range on the
        ' data sheet.
        If My.Settings.MultiMode Then
            Dim ohlc_data_range As String = My.Settings.OHLCDataRange
            sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
            sel5 = sel1.Value
        Else
            ' Type:=8 makes Excel's InputBox return a Range object rather than text;
            ' InputCheckASeries then decides whether the selection is usable, and a False result
            ' ends the handler before the chart is touched.
            sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Series", Type:=8)
            If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                Exit Sub
            End If
            sel5 = sel1.Value
        End If

        'Title for series
        If My.Settings.cdlTitleAsk = True Then
            Try
                series_title = InputBox("Title for the new series", "NorriRia", "No Title")
            Catch ex As Exception
                series_title = "No Title"
            End Try
        Else 'no need to ask if user tells to auto
            Try
                ' The automatic title is the cell directly above the first selected row; if the
                ' selection starts in row 1, Offset(-1, 0) fails and the title falls back to No
                ' Title.
                series_title = sel1.rows(1).offset(-1, 0).value
            Catch ex As Exception
                series_title = "No Title"
            End Try
        End If
        'Part 2: Get the series for the chart
        ch1 = Controls(0)
        ' ReDim takes an upper bound, so with 5 chart points indexes 0 to 5 exist; the loop fills
        ' 0 to 4 and index 5 keeps the default Date.
        ReDim time_array(ch1.Series(0).Points.Count)
        For i = 0 To ch1.Series(0).Points.Count - 1
            time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
        Next
        ' Excel returns a multi-cell Value as a 1-based 2-D array. A 5-row by 1-column selection
        ' has bounds (1 To 5, 1 To 1), so ReDim (4, 0) makes a zero-based 5 by 1 array with the
        ' same element count. Array.Copy then moves all 5 values in row-major order, putting each
        ' row's first cell at (i, 0).
        zz2 = sel5
        ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
        Array.Copy(zz2, series_array_2, zz2.Length)

        ser1 = New Series(series_title, ViewType.Line)
        ' Row i is plotted at the chart's i-th date, so the line lines up point for point with the
        ' candles; a selection with more rows than the chart's point count plus one indexes past
        ' time_array and throws.
        For i = 0 To UBound(series_array_2)
            ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
        Next i

        'where to put the new series
        Dim new_series_pane As Integer = 1
        ' The pane answer goes through CInt, so Cancel (an empty string) or text such as "two"
        ' throws and is caught, leaving pane 1.
        If My.Settings.cdlPanelAsk = True Then
            Dim q As String
            Try
                q = InputBox("Enter 1 for Price Pane, 2 for Volume Pane", "NorriRia", "1")
                new_series_pane = CInt(q)
            Catch ex As Exception
                new_series_pane = 1
            End Try
        End If

        ' Either pane number ends in the same Series.Add on the chart's collection, so the answer
        ' does not change where the line appears.
        If new_series_pane = 1 Then
            Dim w As Integer = ch1.Series.Add(ser1)
        Else
            ch1.Series.Add(ser1)
        End If
    End Sub

    ''' <summary>
    ''' Marks worksheet rows on the chart. Each nonzero value in the selected column pins a text
    ''' label, showing the series title, to the "Stock Prices" point with the same index. The outer
    ''' Try turns any failure into a message box instead of letting it escape the click handler.
    ''' </summary>
    Private Sub BarButtonItem7_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        Try
            My.Settings.MultiMode = False

            'Part 1: Get Inputs
            Dim sel1 = Nothing
            Dim sel5
            Dim series_title As String
            Dim ch1 As ChartControl
            Dim time_array() As Date
            Dim i As Integer
            Dim zz2(,)
            Dim series_array_2(,) As Double
            Dim ser1 As Series

            If My.Settings.MultiMode Then
                Dim ohlc_data_range As String = My.Settings.OHLCDataRange
                sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
                sel5 = sel1.Value
            Else
                sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Pattern Series", Type:=8)
                Try
                    ' Cancelling Excel's range InputBox returns False instead of a Range, which
                    ' ends the handler here. When a Range comes back, any exception from comparing
                    ' it with False is swallowed, so the range still reaches InputCheckASeries.
                    If sel1 = False Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                    Exit Sub
                End If

                sel5 = sel1.Value
            End If

            'Title for series
            If My.Settings.cdlTitleAsk = True Then
                Try
                    series_title = InputBox("Title for the new series", "NorriRia", "No Title")
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            Else 'no need to ask if user tells to auto
                Try
                    series_title = sel1.rows(1).offset(-1, 0).value
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            End If
            'Part 2: Get the series for the chart
            ch1 = Me.Controls(0)
            ReDim time_array(ch1.Series(0).Points.Count)
            For i = 0 To ch1.Series(0).Points.Count - 1
                time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
            Next
            zz2 = sel5
            ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
            Array.Copy(zz2, series_array_2, zz2.Length)

            ser1 = New Series(series_title, ViewType.Line)
            Try
                For i = 0 To UBound(series_array_2)
                    ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
                Next i

                'Annotations
                For d As Integer = 1 To ch1.Series("Stock Prices").Points.Count
                    If d <= UBound(series_array_2) + 1 Then
                        ' CInt rounds before the zero test, with halves going to the even integer:
                        ' 0.4 and 0.5 are skipped, 0.6 and 1.5 produce a label, and so does a
                        ' negative value such as -3.
                        If CInt(series_array_2(d - 1, 0)) <> 0 Then
                            Dim pricePoint As SeriesPoint = ch1.Series("Stock Prices").Points(d - 1)

                            ' Each label is named Annotation plus its 1-based point number, for
                            ' example Annotation7 for the seventh price point, and shows the
                            ' series title as its text.
                            Dim WithAnnotation As New TextAnnotation("Annotation" & CStr(d), series_title)
                            WithAnnotation.AnchorPoint = New SeriesPointAnchorPoint(pricePoint)
                            ' The RelativePosition is assigned first and then read back through
                            ' TryCast, so ConnectorLength is set on the object the annotation
                            ' actually holds.
                            WithAnnotation.ShapePosition = New RelativePosition()

                            Dim rp As RelativePosition = TryCast(WithAnnotation.ShapePosition, RelativePosition)
                            rp.ConnectorLength = 50

                            WithAnnotation.TextColor = Color.DarkSlateGray
                            WithAnnotation.Angle = 0

                            ' Labels are added one at a time as they are built, so an exception
                            ' part-way through leaves the earlier labels on the chart.
                            ch1.AnnotationRepository.Add(WithAnnotation)
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same overlay as BarButtonItem1_ItemClick: pick a column, title it, pair its rows
    ''' with the chart's dates and add the line series.
    ''' </summary>
    Private Sub SimpleButton1_Click_1(sender As Object, e As EventArgs)
        ' Overlay a series with a new series

        My.Settings.MultiMode = False

        'Part 1: Get Inputs
        Dim sel1 = Nothing
        Dim sel5
        Dim series_title As String
        Dim ch1 As ChartControl
        Dim time_array() As Date
        Dim i As Integer
        Dim zz2(,)
        Dim series_array_2(,) As Double
        Dim ser1 As Series

        If My.Settings.MultiMode Then
            Dim ohlc_data_range As String = My.Settings.OHLCDataRange
            sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
            sel5 = sel1.Value
        Else
            sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Series", Type:=8)
            If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                Exit Sub
            End If
            sel5 = sel1.Value
        End If

        'Title for series
        If My.Settings.cdlTitleAsk = True Then
            Try
                series_title = InputBox("Title for the new series", "NorriRia", "No Title")
            Catch ex As Exception
                series_title = "No Title"
            End Try
        Else 'no need to ask if user tells to auto
            Try
                series_title = sel1.rows(1).offset(-1, 0).value
            Catch ex As Exception
                series_title = "No Title"
            End Try
        End If
        'Part 2: Get the series for the chart
        ch1 = Controls(0)
        ' With a 3-point chart this ReDim gives indexes 0 to 3, and the loop fills 0 to 2 from the
        ' DateTimeArgument values of the first series.
        ReDim time_array(ch1.Series(0).Points.Count)
        For i = 0 To ch1.Series(0).Points.Count - 1
            time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
        Next
        zz2 = sel5
        ' A 3-row by 2-column selection has bounds (1 To 3, 1 To 2); ReDim (2, 1) matches its 6
        ' elements, and only column 0 of each row is plotted below.
        ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
        Array.Copy(zz2, series_array_2, zz2.Length)

        ser1 = New Series(series_title, ViewType.Line)
        For i = 0 To UBound(series_array_2)
            ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
        Next i

        'where to put the new series
        Dim new_series_pane As Integer = 1
        If My.Settings.cdlPanelAsk = True Then
            Dim q As String
            Try
                q = InputBox("Enter 1 for Price Pane, 2 for Volume Pane", "NorriRia", "1")
                ' CInt also accepts numeric text such as "2.4", which rounds to 2 without error;
                ' only a thrown conversion resets the choice to 1.
                new_series_pane = CInt(q)
            Catch ex As Exception
                new_series_pane = 1
            End Try
        End If

        ' Both branches hand the series to the same collection, so pane 1 and pane 2 give the same
        ' result.
        If new_series_pane = 1 Then
            Dim w As Integer = ch1.Series.Add(ser1)
        Else
            ch1.Series.Add(ser1)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same annotation pass as BarButtonItem7_ItemClick. Its inner Catch reports failures
    ''' while building points or labels, and the outer Catch reports earlier ones, such as a
    ''' selection that cannot be copied.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs)
        Try
            My.Settings.MultiMode = False

            'Part 1: Get Inputs
            Dim sel1 = Nothing
            Dim sel5
            Dim series_title As String
            Dim ch1 As ChartControl
            Dim time_array() As Date
            Dim i As Integer
            Dim zz2(,)
            Dim series_array_2(,) As Double
            Dim ser1 As Series

            If My.Settings.MultiMode Then
                Dim ohlc_data_range As String = My.Settings.OHLCDataRange
                sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
                sel5 = sel1.Value
            Else
                sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Pattern Series", Type:=8)
                Try
                    If sel1 = False Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                    Exit Sub
                End If

                sel5 = sel1.Value
            End If

            'Title for series
            If My.Settings.cdlTitleAsk = True Then
                Try
                    series_title = InputBox("Title for the new series", "NorriRia", "No Title")
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            Else 'no need to ask if user tells to auto
                Try
                    series_title = sel1.rows(1).offset(-1, 0).value
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            End If
            'Part 2: Get the series for the chart
            ch1 = Me.Controls(0)
            ReDim time_array(ch1.Series(0).Points.Count)
            For i = 0 To ch1.Series(0).Points.Count - 1
                time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
            Next
            zz2 = sel5
            ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
            Array.Copy(zz2, series_array_2, zz2.Length)

            ser1 = New Series(series_title, ViewType.Line)
            Try
                For i = 0 To UBound(series_array_2)
                    ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
                Next i

                'Annotations
                For d As Integer = 1 To ch1.Series("Stock Prices").Points.Count
                    If d <= UBound(series_array_2) + 1 Then
                        If CInt(series_array_2(d - 1, 0)) <> 0 Then
                            Dim pricePoint As SeriesPoint = ch1.Series("Stock Prices").Points(d - 1)

                            Dim WithAnnotation As New TextAnnotation("Annotation" & CStr(d), series_title)
                            WithAnnotation.AnchorPoint = New SeriesPointAnchorPoint(pricePoint)
                            WithAnnotation.ShapePosition = New RelativePosition()

                            Dim rp As RelativePosition = TryCast(WithAnnotation.ShapePosition, RelativePosition)
                            rp.ConnectorLength = 50

                            WithAnnotation.TextColor = Color.DarkSlateGray
                            WithAnnotation.Angle = 0

                            ch1.AnnotationRepository.Add(WithAnnotation)
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Menu version of the overlay, with the chart inside SplitContainer1.Panel2. Unlike the button
    ''' versions, an exception from InputCheckASeries or from reading Value shows Incorrect inputs
    ''' and stops. The outer Try reports anything that fails later.
    ''' </summary>
    Private Sub AToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AToolStripMenuItem.Click
        ' Overlay a series with a new series
        Try

            My.Settings.MultiMode = False

            'Part 1: Get Inputs
            Dim sel1 = Nothing
            Dim sel5
            Dim series_title As String
            Dim ch1 As ChartControl
            Dim time_array() As Date
            Dim i As Integer
            Dim zz2(,)
            Dim series_array_2(,) As Double
            Dim ser1 As Series

            If My.Settings.MultiMode Then
                Dim ohlc_data_range As String = My.Settings.OHLCDataRange
                sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
                sel5 = sel1.Value
            Else
                sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Series", Type:=8)
                Try
                    If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                        Exit Sub
                    End If
                    sel5 = sel1.Value
                Catch ex As Exception
                    MsgBox("Incorrect inputs")
                    Exit Sub
                End Try
            End If

            'Title for series
            If My.Settings.cdlTitleAsk = True Then
                Try
                    series_title = InputBox("Title for the new series", "NorriRia", "No Title")
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            Else 'no need to ask if user tells to auto
                Try
                    series_title = sel1.rows(1).offset(-1, 0).value
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            End If
            'Part 2: Get the series for the chart
            ch1 = Me.SplitContainer1.Panel2.Controls(0)
            ReDim time_array(ch1.Series(0).Points.Count)
            For i = 0 To ch1.Series(0).Points.Count - 1
                time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
            Next
            ' Selecting B2:B11 gives Value bounds (1 To 10, 1 To 1), so the copy holds rows 0 to 9
            ' and the series gets 10 points at the chart's first 10 dates.
            zz2 = sel5
            ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
            Array.Copy(zz2, series_array_2, zz2.Length)

            ser1 = New Series(series_title, ViewType.Line)
            For i = 0 To UBound(series_array_2)
                ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
            Next i

            'where to put the new series
            Dim new_series_pane As Integer = 1
            If My.Settings.cdlPanelAsk = True Then
                Dim q As String
                Try
                    q = InputBox("Enter 1 for Price Pane, 2 for Volume Pane", "NorriRia", "1")
                    new_series_pane = CInt(q)
                Catch ex As Exception
                    new_series_pane = 1
                End Try
            End If

            ' Every answer adds the series to the chart.
            If new_series_pane = 1 Then
                Dim w As Integer = ch1.Series.Add(ser1)
            Else
                ch1.Series.Add(ser1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Annotation pass used by the menu. It works like the button version, but each label gets a
    ''' random connector angle, a white background and dark red text, and can be dragged; the chart
    ''' is shown again at the end.
    ''' </summary>
    Private Sub BToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BToolStripMenuItem.Click
        Try
            My.Settings.MultiMode = False

            'Part 1: Get Inputs
            Dim sel1 = Nothing
            Dim sel5
            Dim series_title As String
            Dim ch1 As ChartControl
            Dim time_array() As Date
            Dim i As Integer
            Dim zz2(,)
            Dim series_array_2(,) As Double
            Dim ser1 As Series

            If My.Settings.MultiMode Then
                Dim ohlc_data_range As String = My.Settings.OHLCDataRange
                sel1 = AddinModule.CurrentInstance.ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlc_data_range).Columns(4).value 'single cell input.. may up this later
                sel5 = sel1.Value
            Else
                Try
                    sel1 = AddinModule.CurrentInstance.ExcelApp.InputBox("Select Pattern Series", Type:=8)
                    ' Here the prompt itself is inside the swallowing Try, so an exception from
                    ' the InputBox call also falls through to InputCheckASeries with sel1 still
                    ' Nothing.
                    If sel1 = False Then
                        Exit Sub
                    End If
                Catch ex As Exception

                End Try

                If AddinModule.CurrentInstance.InputCheckASeries(sel1) = False Then
                    Exit Sub
                End If

                sel5 = sel1.Value
            End If

            'Title for series
            If My.Settings.cdlTitleAsk = True Then
                Try
                    series_title = InputBox("Title for the new series", "NorriRia", "No Title")
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            Else 'no need to ask if user tells to auto
                Try
                    series_title = sel1.rows(1).offset(-1, 0).value
                Catch ex As Exception
                    series_title = "No Title"
                End Try
            End If
            'Part 2: Get the series for the chart
            ch1 = Me.SplitContainer1.Panel2.Controls(0)
            ReDim time_array(ch1.Series(0).Points.Count)
            For i = 0 To ch1.Series(0).Points.Count - 1
                time_array(i) = ch1.Series(0).Points.Item(i).DateTimeArgument
            Next
            zz2 = sel5
            ReDim series_array_2(zz2.GetUpperBound(0) - 1, zz2.GetUpperBound(1) - 1)
            Array.Copy(zz2, series_array_2, zz2.Length)

            ser1 = New Series(series_title, ViewType.Line)
            Try
                For i = 0 To UBound(series_array_2)
                    ser1.Points.Add(New SeriesPoint(time_array(i), series_array_2(i, 0)))
                Next i

                'Annotations
                For d As Integer = 1 To ch1.Series("Stock Prices").Points.Count
                    If d <= UBound(series_array_2) + 1 Then
                        If CInt(series_array_2(d - 1, 0)) <> 0 Then
                            Dim pricePoint As SeriesPoint = ch1.Series("Stock Prices").Points(d - 1)

                            Dim WithAnnotation As New TextAnnotation("Annotation" & CStr(d), series_title)
                            WithAnnotation.AnchorPoint = New SeriesPointAnchorPoint(pricePoint)
                            WithAnnotation.ShapePosition = New RelativePosition()

                            Dim rp As RelativePosition = TryCast(WithAnnotation.ShapePosition, RelativePosition)
                            rp.ConnectorLength = 50
                            ' Next's upper bound is exclusive, so angles run from 1 to 359; labels
                            ' on neighbouring points usually point in different directions from
                            ' their anchors.
                            rp.Angle = m_Rnd.Next(1, 360)

                            ' RuntimeMoving lets the user drag a label to another spot on the
                            ' chart after it is placed.
                            WithAnnotation.RuntimeMoving = True
                            WithAnnotation.BackColor = Color.White

                            WithAnnotation.TextColor = Color.DarkRed
                            WithAnnotation.Angle = 0

                            ch1.AnnotationRepository.Add(WithAnnotation)
                        End If
                    End If
                Next
                ' Sets the chart visible once all labels are in its repository.
                ch1.Show()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Captures the form's screen pixels, starting at its client-area origin and sized to the whole
    ''' form. It saves them as temp.jpg in the add-in's temp folder, then opens frm_text_social with
    ''' the target set to Twitter.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, 0)), New Point(0, 0), New System.Drawing.Size(Me.Width, Me.Height))
        End Using
        ' Every capture writes the same file name, so each one replaces the previous image.
        bmp.Save(XLLContainer.GetTempFolder() & "\temp.jpg")

        ' The shared target and the image file are both in place before frm_text_social is
        ' constructed.
        publicvars.which_social_media = "Twitter"
        Dim f2 As New frm_text_social
        f2.Show()

    End Sub

    ''' <summary>
    ''' Same screen capture as ToolStripButton1_Click, with the target set to Stocktwits.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)

        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, 0)), New Point(0, 0), New System.Drawing.Size(Me.Width, Me.Height))
        End Using
        bmp.Save(XLLContainer.GetTempFolder() & "\temp.jpg")

        publicvars.which_social_media = "Stocktwits"

        Dim f2 As New frm_text_social
        f2.Show()
    End Sub

    ''' <summary>
    ''' Captures only the lower panel. The screen copy starts Panel1.Height pixels below the client
    ''' origin at x 0 and is sized to Panel2, so it matches Panel2 when Panel1 sits directly above
    ''' it at the top of the client area.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Dim bmp As Bitmap = New Bitmap(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, Me.SplitContainer1.Panel1.Height)), New Point(0, 0), New System.Drawing.Size(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height))
        End Using
        bmp.Save(XLLContainer.GetTempFolder() & "\temp.jpg")
        ' The bitmap is released once saved; only the file on disk is left for the next step.
        bmp.Dispose()

        publicvars.which_social_media = "Twitter"
        Dim f2 As New frm_text_social
        f2.Show()
    End Sub

    ''' <summary>
    ''' Stocktwits counterpart of ToolStripButton1_Click_1, capturing the same lower-panel region to
    ''' the same temp.jpg.
    ''' </summary>
    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Dim bmp As Bitmap = New Bitmap(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.CopyFromScreen(Me.PointToScreen(New Point(0, Me.SplitContainer1.Panel1.Height)), New Point(0, 0), New System.Drawing.Size(Me.SplitContainer1.Panel2.Width, Me.SplitContainer1.Panel2.Height))
        End Using
        bmp.Save(XLLContainer.GetTempFolder() & "\temp.jpg")
        bmp.Dispose()

        publicvars.which_social_media = "Stocktwits"
        Dim f2 As New frm_text_social
        f2.Show()
    End Sub

    ''' <summary>
    ''' Replaces the chart's title with one typed by the user. The title at index 0 is removed
    ''' first; on a chart with no titles RemoveAt throws, and the empty Catch lets the handler
    ''' continue.
    ''' </summary>
    Private Sub AddChartTitleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddChartTitleToolStripMenuItem.Click

        Try
            Dim ch1 As ChartControl = Me.SplitContainer1.Panel2.Controls(0)
            Dim cht As New ChartTitle
            Try
                ch1.Titles.RemoveAt(0)
            Catch ex As Exception

            End Try
            Dim sTitle As String = ""
            Try
                ' The form is hidden while the VB InputBox is open and shown again afterwards;
                ' Update repaints it before the handler goes on.
                Me.Hide()
                sTitle = InputBox("Whats the title?", "NorriRia", "")
                Me.Show()
                Me.Update()
            Catch ex As Exception

            End Try
            ' Cancel and an empty answer both give an empty string, so the handler stops here
            ' after the old title is already gone, leaving the chart untitled.
            If sTitle = "" Then Exit Sub
            cht.Text = sTitle
            ' The new title uses 11-point Tahoma; Refresh and Update redraw the chart and form so
            ' the title appears at once.
            cht.Font = New Font("Tahoma", 11)
            ch1.Titles.Add(cht)
            ch1.Refresh()
            Me.Update()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the DevExpress chart wizard on the Panel2 chart as a modal dialog; the handler waits
    ''' until the wizard closes.
    ''' </summary>
    Private Sub CustomizeChartToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomizeChartToolStripMenuItem.Click
        Dim ch1 As ChartControl = Me.SplitContainer1.Panel2.Controls(0)
        Dim f As New ChartWizard(ch1)
        f.ShowDialog()
    End Sub
End Class

' Writes summary statistics for a pattern-recognition result into the next free row of a results
' sheet. It also holds the add-in's startup sequence, an exception-reporting helper and a chart
' button handler. PlacePatternResult drives the statistics: it passes the pattern series to
' counting and averaging functions. Each of those reloads price data through OHLCDoubleData and
' compares the close of every flagged bar with the close of the following bar. Position i in the
' pattern series is treated as row i of the price data, so the two must share the same indexing.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Net.Http
Imports System.Windows.Forms

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    '**************************************************************************************
    ' This method adds the pattern recognition results to the excel sheet
    '**************************************************************************************
    Public Sub PlacePatternResult(ByVal resultcell As Range, ByVal OutputArray As Array, ByVal PatternName As String)

        ' Jumps up from row 65536 to the last filled cell in the result cell's column on the
        ' ResultCellSheet sheet, then adds one, so each call appends below earlier results. With
        ' results in rows 1 to 7, writing goes to row 8. On an empty column End(xlUp) stops at row
        ' 1, so writing starts at row 2.
        Dim resultrow As Integer = ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(65536, resultcell.Column).End(XlDirection.xlUp).row() + 1

        ' Seven adjacent columns starting at the result cell's column: name, hit count, hit ratio,
        ' rise count, mean rise, fall count, mean fall.
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column).Value = PatternName
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 1).Value = CountNonZeros(OutputArray)
        ' Divides by UBound rather than by length, so both figures cover indices 0 to UBound-1.
        ' For a five-element series with nonzeros at 0 and 2, the ratio is 2/4 = 0.5.
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 2).Value = CountNonZeros(OutputArray) / UBound(OutputArray, 1)
        ' Each price statistic loads price data itself, and the percentage functions call the
        ' counters again internally, so filling one row makes six OHLCDoubleData calls.
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 3).Value = NumberOfTimePriceIncreased(OutputArray)
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 4).Value = PercentageIncreaseInPrice(OutputArray)
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 5).Value = NumberOfTimePriceDecreased(OutputArray)
        ExcelApp.Sheets(My.Settings.ResultCellSheet).Cells(resultrow, resultcell.Column + 6).Value = PercentageDecreaseInPrice(OutputArray)


    End Sub
    Public Function CountNonZeros(ByVal PatternSeries As Array) As Object

        Dim ctr As Integer = 0
        ' Stops one short of the upper bound, matching the range the price functions use, where
        ' index i+1 must also be valid.
        For i As Integer = 0 To UBound(PatternSeries, 1) - 1
            If PatternSeries(i) <> 0 Then
                ctr += 1
            End If
        Next

        Return ctr

    End Function
    '*************************************************************************************************************
    'this functio returns the Number of times price increase over the entire period for the matching history.
    '*************************************************************************************************************
    Public Function NumberOfTimePriceIncreased(ByVal PatternSeries As Array) As Integer

        Dim OHLCData As Array
        OHLCData = OHLCDoubleData(Nothing, False)

        ' Splits columns 0 to 3 of the two-dimensional result into separate arrays; the comparison
        ' below reads only column 3.
        Dim OpenData(OHLCData.GetUpperBound(0)) As Double
        Dim HighData() As Double
        Dim LowData() As Double
        Dim CloseData() As Double

        For i As Integer = 0 To UBound(OHLCData) Step 1
            OpenData(i) = OHLCData(i, 0)
        Next
        ReDim HighData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            HighData(i) = OHLCData(i, 1)
        Next
        ReDim LowData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            LowData(i) = OHLCData(i, 2)
        Next
        ReDim CloseData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            CloseData(i) = OHLCData(i, 3)
        Next
        Dim ctr As Integer = 0

        ' CloseData(i+1) is read for i up to UBound-1, so the price data's upper bound must be at
        ' least the pattern series' upper bound. Equal closes count as neither a rise nor a fall.
        For i As Integer = 0 To UBound(PatternSeries, 1) - 1
            If PatternSeries(i) <> 0 Then
                If CloseData(i + 1) > CloseData(i) Then
                    ctr += 1
                End If
            End If
        Next

        Return ctr


    End Function
    '*************************************************************************************************************
    'this function returns the Number of times price decreased over the entire period for the matching history.
    '*************************************************************************************************************
    Public Function NumberOfTimePriceDecreased(ByVal PatternSeries As Array) As Integer
        Dim OHLCData As Array
        OHLCData = OHLCDoubleData(Nothing, False)

        Dim OpenData(OHLCData.GetUpperBound(0)) As Double
        Dim HighData() As Double
        Dim LowData() As Double
        Dim CloseData() As Double

        For i As Integer = 0 To UBound(OHLCData) Step 1
            OpenData(i) = OHLCData(i, 0)
        Next
        ReDim HighData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            HighData(i) = OHLCData(i, 1)
        Next
        ReDim LowData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            LowData(i) = OHLCData(i, 2)
        Next
        ReDim CloseData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            CloseData(i) = OHLCData(i, 3)
        Next
        Dim ctr As Integer = 0

        ' Mirror of the rise counter with a strict less-than, so flat bars are excluded here too.
        For i As Integer = 0 To UBound(PatternSeries, 1) - 1
            If PatternSeries(i) <> 0 Then
                If CloseData(i + 1) < CloseData(i) Then
                    ctr += 1
                End If
            End If
        Next

        Return ctr

    End Function
    '*************************************************************************************************************
    'this function returns the percetage price change for the Number of times price increased.
    '*************************************************************************************************************
    Public Function PercentageIncreaseInPrice(ByVal PatternSeries As Array) As Double
        Dim OHLCData As Array
        OHLCData = OHLCDoubleData(Nothing, False)

        Dim OpenData(OHLCData.GetUpperBound(0)) As Double
        Dim HighData() As Double
        Dim LowData() As Double
        Dim CloseData() As Double

        For i As Integer = 0 To UBound(OHLCData) Step 1
            OpenData(i) = OHLCData(i, 0)
        Next
        ReDim HighData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            HighData(i) = OHLCData(i, 1)
        Next
        ReDim LowData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            LowData(i) = OHLCData(i, 2)
        Next
        ReDim CloseData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            CloseData(i) = OHLCData(i, 3)
        Next
        Dim NumberOfTimePriceHasIncreased As Integer = 0

        ' Sizes the array to exactly the number of rises so every slot gets filled. With zero
        ' rises, the -1 is reset to 0, which gives a single slot left at 0, so the average is 0
        ' instead of a division by an empty length.
        NumberOfTimePriceHasIncreased = NumberOfTimePriceIncreased(PatternSeries) - 1
        If NumberOfTimePriceHasIncreased = -1 Then NumberOfTimePriceHasIncreased = 0

        Dim PercentageIncreaseInPriceArray() As Double
        ReDim PercentageIncreaseInPriceArray(NumberOfTimePriceHasIncreased)
        Dim Counter As Integer = -1
        For i As Integer = 0 To UBound(PatternSeries, 1) - 1
            If PatternSeries(i) <> 0 Then
                If CloseData(i + 1) > CloseData(i) Then
                    Counter += 1
                    ' Stores a fractional change, not a percentage: a close of 100 followed by 105
                    ' stores 0.05. Rises of 0.05 and 0.02 average to 0.035.
                    PercentageIncreaseInPriceArray(Counter) = (CloseData(i + 1) - CloseData(i)) / CloseData(i)
                End If
            End If
        Next


        Return calcAverage(PercentageIncreaseInPriceArray)

    End Function
    '*************************************************************************************************************
    'this function returns the percentage price change for the Number of times price decreased
    '*************************************************************************************************************
    Public Function PercentageDecreaseInPrice(ByVal PatternSeries As Array) As Double

        Dim OHLCData As Array
        OHLCData = OHLCDoubleData(Nothing, False)

        Dim OpenData(OHLCData.GetUpperBound(0)) As Double
        Dim HighData() As Double
        Dim LowData() As Double
        Dim CloseData() As Double

        For i As Integer = 0 To UBound(OHLCData) Step 1
            OpenData(i) = OHLCData(i, 0)
        Next
        ReDim HighData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            HighData(i) = OHLCData(i, 1)
        Next
        ReDim LowData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            LowData(i) = OHLCData(i, 2)
        Next
        ReDim CloseData(OHLCData.GetUpperBound(0))
        For i As Integer = 0 To UBound(OHLCData) Step 1
            CloseData(i) = OHLCData(i, 3)
        Next

        Dim NumberOfTimePriceHasDecreased As Integer = 0

        ' Same sizing rule as the rise version: one slot per fall, or a single zero slot when
        ' there are none.
        NumberOfTimePriceHasDecreased = NumberOfTimePriceDecreased(PatternSeries) - 1
        If NumberOfTimePriceHasDecreased = -1 Then NumberOfTimePriceHasDecreased = 0

        Dim PercentageDecreaseInPriceArray() As Double
        ReDim PercentageDecreaseInPriceArray(NumberOfTimePriceHasDecreased)
        Dim Counter As Integer = -1
        For i As Integer = 0 To UBound(PatternSeries, 1) - 1
            If PatternSeries(i) <> 0 Then
                If CloseData(i + 1) < CloseData(i) Then
                    Counter += 1
                    ' These values are negative: a close of 100 followed by 96 stores -0.04, and
                    ' calcAverage returns the magnitude 0.04.
                    PercentageDecreaseInPriceArray(Counter) = (CloseData(i + 1) - CloseData(i)) / CloseData(i)
                End If
            End If
        Next

        Return calcAverage(PercentageDecreaseInPriceArray)


    End Function
    Public Function calcAverage(ByVal priceIncrease As Array) As Double

        Dim avg As Double = 0
        Dim final As Double


        ' Sums every element and divides by Length. An empty array would give 0/0, but the
        ' percentage functions always pass at least one element.
        For i As Integer = 0 To priceIncrease.Length - 1

            avg += priceIncrease(i)

        Next

        final = avg / priceIncrease.Length

        ' The sign is dropped, so mean rise and mean fall both come out non-negative.
        If final < 0 Then final = final * -1

        Return final
    End Function

    Private Sub AddinModule_AddinStartupComplete(sender As Object, e As EventArgs) Handles Me.AddinStartupComplete

        ' Settings are repaired before any later step reads them.
        SettingsSelfHeal.EnsureSettingsHealthy()

        ' The loaded flag is set only when loading finishes without throwing. On failure the
        ' exception is discarded and the flag keeps its prior value.
        Try
            publicvars.mycache.LoadFromFile()
            publicvars.AsyncCacheFileLoaded = True
        Catch ex As Exception
            ' ignore
        End Try

        ' The worker's flag is initialised before the worker starts; the status timer and server
        ' check follow in that order.
        BackgroundFetchWorker.InitAsyncUdfFlag()

        BackgroundFetchWorker.StartWorker()

        StartAsyncStatusTimer()

        IsCheckingServerWorking()
    End Sub

    Public Shared Sub SendExceptionToDatabase(ByVal ex As Exception)

        Try
            ' Joins the exception message and stack trace with '#' and adds CURRENT_TIMESTAMP and
            ' the UserName setting. Any error while building this text is swallowed, so the helper
            ' does not throw to its caller.
            Dim myconnection As String = "insert into [norriria].[dbo].[norriria_exceptions] values ('" + ex.Message + "#" + ex.StackTrace + "', CURRENT_TIMESTAMP, '" + My.Settings.UserName + "');"
        Catch ex1 As Exception

        End Try


    End Sub


    Private Sub AdxRibbonButton12_OnClick1(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles BarPlot.OnClick

        ' The licence check runs before the selection check, so an unlicensed user never sees the
        ' selection prompt.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Both answers end the handler; Yes only opens the help page first.
        If nothingselected() Then
            If System.Windows.Forms.MessageBox.Show("Select a series with data to make this chart, To learn more on this topic click Yes.", "NorriRia", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                System.Diagnostics.Process.Start("http://support.example/knowledgebase/charting/")

            Else
                Exit Sub
            End If
            Exit Sub
        End If

        Dim clicked As AddinExpress.MSO.ADXRibbonButton
        clicked = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        publicvars.CallingButtonCaption = clicked.Caption 'save the button caption which is in fact the name of the formula that will be inserted, as the same UI is used for other pricing and technical efforts.
        ' The caption is stored before the form is created. Show opens the form non-modally, so
        ' the handler returns at once.
        Dim x As New frm_line_chart
        x.Show()

    End Sub

End Class

' Reads price, volume and date series from Excel ranges into zero-based .NET arrays, writes
' indicator results back to a cell the user picks, and runs two TA-Lib candlestick pattern checks.
' In MultiMode the ranges come from saved settings; otherwise each reader asks the user to select
' a range with an InputBox. Results go through PlaceTechResults, which relies on FormatTitleCell
' and Array2DTranspose. The pattern functions reverse row order before calling TA-Lib and reverse
' the signals back, so each signal lines up with its sheet row.
Imports System.ComponentModel
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports EO.WebBrowser
Imports NorriRia.Forms
Imports NorriRia.Forms.frmBacklink
Imports NorriRia.Utilities
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Turns Range.Value, which is a 1-based 2D Object array, into a zero-based Date array of the
    ''' same shape. Any exception, including a failed input check, returns an empty one-dimensional
    ''' Date array instead of throwing.
    ''' </summary>
    Public Function DateData() As Array
        Try
            Dim dates
            Dim dateArray(,) As Date
            If My.Settings.MultiMode Then
                dates = ExcelApp.Sheets(My.Settings.DateSheetName).Range(My.Settings.DateDataRange).Value
            Else
                ' Type:=8 makes InputBox return a Range object, which InputCheckDate validates
                ' before .Value is read from it.
                dates = ExcelApp.InputBox("Select date values.", "NorriRia", Type:=8)
                If Not InputCheckDate(dates) Then Throw New Exception("Incorrect inputs, try again.")
                dates = dates.Value
            End If
            ' A 5-row by 1-column selection gives Value bounds 1..5 and 1..1, so ReDim(4, 0)
            ' builds a 5 by 1 zero-based array with the same element count.
            ReDim dateArray(dates.GetUpperBound(0) - 1, dates.GetUpperBound(1) - 1)
            ' Array.Copy treats both 2D arrays as flat row-major sequences, so cell (r, c) lands
            ' at (r-1, c-1), and each boxed value is unboxed into the typed array.
            Array.Copy(dates, dateArray, dates.Length)
            Return dateArray
        Catch ex As Exception
            Return New Date() {}
        End Try
    End Function

    ''' <summary>
    ''' Unlike DateData there is no Try here, so a failed input check reaches the caller as an
    ''' exception.
    ''' </summary>
    Public Function CloseDoubleData() As Array
        Dim ohlcRange As String = My.Settings.OHLCDataRange
        Dim closes
        Dim closeArray(,) As Double
        If My.Settings.MultiMode Then
            ' Column 4 of the OHLC range is taken as the close column.
            closes = ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlcRange).Columns(4).Value
        Else
            closes = ExcelApp.InputBox("Select price values...", "NorriRia", Type:=8)
            If Not InputCheckASeries(closes) Then Throw New Exception("Incorrect inputs, try again")
            closes = closes.Value
        End If
        ' The same 1-based to zero-based resize and flat copy as DateData, here into Doubles.
        ReDim closeArray(closes.GetUpperBound(0) - 1, closes.GetUpperBound(1) - 1)
        Array.Copy(closes, closeArray, closes.Length)
        Return closeArray
    End Function

    Public Function VolumeDoubleData() As Array
        Dim volumes
        Dim volumeValues(,) As Object
        Dim volumeArray(,) As Double
        If My.Settings.MultiMode Then
            volumes = ExcelApp.Sheets(My.Settings.DataSheetName).Range(My.Settings.VolumeDataRange).Value
        Else
            volumes = ExcelApp.InputBox("Select Volume Series", "NorriRia", Type:=8)
            If Not InputCheckASeries(volumes) Then Throw New Exception("Incorrect inputs, try again")
            volumes = volumes.Value
        End If
        ' Assigning to a typed Object(,) makes sure Range.Value really gave a 2D array before
        ' GetUpperBound is used.
        volumeValues = volumes
        ReDim volumeArray(volumeValues.GetUpperBound(0) - 1, volumeValues.GetUpperBound(1) - 1)
        Array.Copy(volumeValues, volumeArray, volumeValues.Length)
        Return volumeArray
    End Function

    Public Function AnySeriesDoubleData() As Array
        Dim series
        Dim seriesValues(,) As Object
        Dim seriesArray(,) As Double
        If My.Settings.MultiMode Then
            Dim ohlcRange As String = My.Settings.OHLCDataRange
            ' In MultiMode the generic series falls back to the close column of the OHLC range,
            ' the same data CloseDoubleData reads.
            series = ExcelApp.Sheets(My.Settings.DataSheetName).Range(ohlcRange).Columns(4).Value
        Else
            series = ExcelApp.InputBox("Select Series", "NorriRia", Type:=8)
            If Not InputCheckASeries(series) Then Throw New Exception("Incorrect inputs. Try again.")
            series = series.Value
        End If
        seriesValues = series
        ReDim seriesArray(seriesValues.GetUpperBound(0) - 1, seriesValues.GetUpperBound(1) - 1)
        Array.Copy(seriesValues, seriesArray, seriesValues.Length)
        Return seriesArray
    End Function

    ''' <summary>
    ''' result is indexed from zero in its first dimension, so UBound(result, 1) + 1 rows are
    ''' filled. For example, 10 values give UBound 9, and Offset(9) spans 10 cells down from the
    ''' chosen cell.
    ''' </summary>
    Public Sub PlaceTechResults(ByVal result As Array, Optional ByVal numberOfCols As Integer = 1, Optional ByVal Header As String = "", Optional ByVal Header1 As String = "", Optional ByVal Header2 As String = "")
        Dim placeSelection As Object = ExcelApp.InputBox("Select only one cell for results.", "NorriRia", Type:=8)
        ' A cancelled InputBox returns False rather than a Range, so nothing is written.
        If Not TypeOf placeSelection Is Excel.Range Then Exit Sub
        Dim PlaceHere As Excel.Range = CType(placeSelection, Excel.Range)

        If numberOfCols = 1 Then
            ' Transpose turns the one-dimensional result, which Excel reads as a row, into a
            ' column that fits the vertical target range.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range(PlaceHere, PlaceHere.Offset(UBound(result, 1))) = ExcelApp.WorksheetFunction.Transpose(result)
            If My.Settings.PlaceHeadersOnTechResults = True Then
                ' Headers go in the row above the results, which row 1 lacks. The results have
                ' already been written by this point, so only the header is skipped.
                If PlaceHere.Row = 1 Then
                    MsgBox("Select 2nd row, leave 1st for headers. Or uncheck 'Place Header' option in settings.")

                Else
                    PlaceHere.Offset(-1, 0).Value = Header
                    ' FormatTitleCell styles the cell above the one it is given, so passing
                    ' PlaceHere formats the header cell.
                    FormatTitleCell(PlaceHere)
                End If
            End If

        ElseIf numberOfCols = 2 Then

            ' The target is UBound(result, 1) + 1 rows by 2 columns. The result is swapped with
            ' Array2DTranspose and then swapped back by the worksheet Transpose before it is
            ' written.
            ExcelApp.ActiveWorkbook.ActiveSheet.Range(PlaceHere, PlaceHere.Offset(UBound(result, 1), 1)) = ExcelApp.WorksheetFunction.Transpose(Array2DTranspose(result))

            If My.Settings.PlaceHeadersOnTechResults = True Then
                If PlaceHere.Row = 1 Then
                    MsgBox("Select 2nd row, leave 1st for headers. Or uncheck 'Place Header' option in settings.")

                Else
                    PlaceHere.Offset(-1, 0).Value = Header
                    PlaceHere.Offset(-1, 1).Value = Header1
                    FormatTitleCell(PlaceHere)
                    FormatTitleCell(PlaceHere.Offset(0, 1))
                End If
            End If

        ElseIf numberOfCols = 3 Then

            ExcelApp.ActiveWorkbook.ActiveSheet.Range(PlaceHere, PlaceHere.Offset(UBound(result, 1), 2)) = ExcelApp.WorksheetFunction.Transpose(Array2DTranspose(result))
            If My.Settings.PlaceHeadersOnTechResults = True Then
                If PlaceHere.Row = 1 Then
                    MsgBox("Select 2nd row, leave 1st for headers. Or uncheck 'Place Header' option in settings.")

                Else
                    PlaceHere.Offset(-1, 0).Value = Header
                    PlaceHere.Offset(-1, 1).Value = Header1
                    PlaceHere.Offset(-1, 2).Value = Header2
                    FormatTitleCell(PlaceHere)
                    FormatTitleCell(PlaceHere.Offset(0, 1))
                    FormatTitleCell(PlaceHere.Offset(0, 2))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Gives the header cell above cell bold 11-point text, a light yellow fill, and only a thin
    ''' bottom border. It then autofits the column and passes the data block to formatRange.
    ''' </summary>
    Public Sub FormatTitleCell(ByVal cell As Excel.Range)
        With cell.Offset(-1, 0)
            .Font.Bold = True
            .Font.Size = 11
            With .Font
            End With
            With .Interior
                .Pattern = Excel.Constants.xlSolid
                .PatternColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Color = RGB(255, 255, 204)
            End With
            .Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            .Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            .Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            .Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            With .Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = 0
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            .Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            .Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            .Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
        End With
        cell.EntireColumn.AutoFit()
        ' End(xlDown) stops at the last non-empty cell in the run below cell, so formatRange gets
        ' the contiguous results column.
        formatRange(ExcelApp.Range(cell, cell.End(Excel.XlDirection.xlDown)))
    End Sub
    ''' <summary>
    ''' Returns a new array where out(j, i) = in(i, j). For example, a 3 by 2 input gives a 2 by 3
    ''' output. A non-array input returns Nothing, and so does any runtime error, after its
    ''' description is printed.
    ''' </summary>
    Public Function Array2DTranspose(ByVal avValues)

        Dim avReturnArray As Object, eXb, eXe, lXUba, lXLba, lYUba, lYLba As Long

        avReturnArray = Nothing

        If IsArray(avValues) Then
            On Error GoTo EH
            lXUba = UBound(avValues, 2)
            lXLba = LBound(avValues, 2)
            lYUba = UBound(avValues, 1)
            lYLba = LBound(avValues, 1)
            ' The new bounds use only the upper bounds, so the result always has its index range
            ' starting at zero.
            ReDim avReturnArray(lXUba, lYUba)
            For eXb = lYLba To lYUba
                For eXe = lXLba To lXUba
                    avReturnArray(eXe, eXb) = avValues(eXb, eXe)
                Next
            Next
        End If
        Array2DTranspose = avReturnArray

        Exit Function
EH:
        Debug.Print(Err.Description)
        Array2DTranspose = Nothing

    End Function

    'TicTacTec TA-LIB Candlestick pattern functions=========================================

    Public Function Doji()

        ' OHLCDoubleData is expected to give a zero-based 2D array whose columns 0 to 3 hold open,
        ' high, low and close.
        Dim ohlcSeries As Array = OHLCDoubleData(, False)

        Dim lRows As Integer = ohlcSeries.GetUpperBound(0)
        Dim Open(lRows), High(lRows), Low(lRows), Close(lRows) As Double

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Open(i) = ohlcSeries(i, 0)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            High(i) = ohlcSeries(i, 1)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Low(i) = ohlcSeries(i, 2)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Close(i) = ohlcSeries(i, 3)
        Next

        ' The rows are reversed before TA-Lib, which treats index 0 as the oldest bar. The signals
        ' are reversed back afterwards so they follow sheet order again.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' TA-Lib starts output at index lookback, so it produces rows minus lookback values. For
        ' example, with 20 rows and a lookback of 3, UBound 19 minus 3 gives indices 0 to 16,
        ' which is 17 slots.
        Dim dojiSignals(UBound(ohlcSeries, 1) - TicTacTec.TA.Library.Core.CdlDojiLookback) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.CdlDoji(0, UBound(ohlcSeries, 1), _
                                                    Open, High, Low, Close, _
                                                    outBegIdx, outNBElement, _
                                                    dojiSignals)

        ' After reversal, signal m belongs to sheet row m. The last lookback rows have no signal.
        Array.Reverse(dojiSignals)
        Return dojiSignals
    End Function
    ''' <summary>
    ''' Uses the same split, reverse, call and reverse steps as Doji, but with the two-crows pattern
    ''' and its own lookback.
    ''' </summary>
    Public Function TwoCrows()

        Dim ohlcSeries As Array = OHLCDoubleData(, False)
        Dim lRows As Integer = ohlcSeries.GetUpperBound(0)
        Dim Open(lRows), High(lRows), Low(lRows), Close(lRows) As Double

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Open(i) = ohlcSeries(i, 0)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            High(i) = ohlcSeries(i, 1)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Low(i) = ohlcSeries(i, 2)
        Next

        For i As Integer = 0 To UBound(ohlcSeries, 1)
            Close(i) = ohlcSeries(i, 3)
        Next

        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        Dim twoCrowsSignals(UBound(ohlcSeries, 1) - TicTacTec.TA.Library.Core.Cdl2CrowsLookback) As Integer

        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        retCode = TicTacTec.TA.Library.Core.Cdl2Crows(0, UBound(ohlcSeries, 1), _
                                                    Open, High, Low, Close, _
                                                    outBegIdx, outNBElement, _
                                                    twoCrowsSignals)

        Array.Reverse(twoCrowsSignals)
        Return twoCrowsSignals
    End Function

End Class

' Wraps TA-Lib candlestick pattern recognizers so each one takes a single OHLC table and returns
' one integer per bar. Every function follows the same path. It splits the table from
' TechnicalCommonMethods.OHLCDoubleData into open, high, low and close columns, reverses all four,
' scores the whole range with the matching TA-Lib Core function, then reverses the result array
' back. Because the two reversals are paired, output index k lines up with input row k.
' MorningStar is the only function that takes a tuning value, and the UseDefaultValuesforTech
' setting can replace it with 0.3.
Imports System.Linq
Imports System.Net.Http

Partial Public Class TechnicalIndicatorFunctions

    ''' <summary>
    ''' Returns an Integer array with one entry per input row, except the last lookBack rows, which
    ''' lack the neighbouring bars TA-Lib needs to score them. Each TA-Lib candle result is 0 where
    ''' no pattern is found and a signed nonzero value where one is.
    ''' </summary>
    Public Shared Function Takuri(ByVal Data As Object) As Object
        ' Columns 0, 1, 2 and 3 of this two-dimensional table are read as open, high, low and
        ' close.
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        ' Each column is copied into its own array so it can be reversed without touching arrData.
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        ' All four arrays must be reversed together, because reversing only some would pair one
        ' row's open with another row's close. After this step, index 0 holds the input's last
        ' row.
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' The lookback is the number of leading bars, in reversed order, that TA-Lib cannot score.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlTakuriLookback
        ' For 10 rows with a lookback of 2, length is 9 - 2 + 1 = 8, which is the number of bars
        ' TA-Lib can score.
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ' Sized to the exact count TA-Lib writes for the range 0 to UBound, starting at
        ' outInteger(0). With exactly lookBack rows, length is 0 and the array is empty.
        ReDim outInteger(length - 1)
        ' outBeg receives the reversed index of the first scored bar, which is lookBack for a full
        ' range, and outNBElement receives the number of values written.
        Dim retCode = TicTacTec.TA.Library.Core.CdlTakuri(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Undoes the input reversal. In the 10-row example, TA-Lib fills outInteger(0..7) for
        ' reversed bars 2..9; after this call outInteger(0) belongs to input row 0 and
        ' outInteger(7) to input row 7, so input rows 8 and 9 get no value.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, but using the spinning-top recognizer. The result covers input rows
    ''' 0 up to the row count minus CdlSpinningTopLookback, exclusive.
    ''' </summary>
    Public Shared Function SpinningTop(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        ' The reversal has to happen before the TA-Lib call and be mirrored on the output
        ' afterwards, or the results would no longer line up with input rows.
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        Dim lookBack = TicTacTec.TA.Library.Core.CdlSpinningTopLookback
        ' Gives the result length, so a larger lookback trims more of the oldest input rows.
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlSpinningTop(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Restores input order so the caller can index results by the same row numbers as Data.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, calling the stick-sandwich recognizer through its CdlStickSandwhich
    ''' entry points.
    ''' </summary>
    Public Shared Function StickSandwitch(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' The lookback must come from the same recognizer that is called below, or the result
        ' array would not match the count TA-Lib writes.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlStickSandwhichLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlStickSandwhich(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Puts outInteger(0) against input row 0, mirroring the reversal of the four price
        ' columns.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, scoring each bar with the short-line recognizer.
    ''' </summary>
    Public Shared Function ShortLineCandle(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' The lookback and the scoring call below must name the same recognizer for the result
        ' array to be filled exactly.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlShortLineLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlShortLine(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' After this reversal, the entries for the oldest input rows, the last lookBack of them,
        ' are absent rather than zero.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, scoring each bar with the shooting-star recognizer.
    ''' </summary>
    Public Shared Function ShootingStar(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        ' These four reversals are paired with the single reversal of outInteger below.
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        Dim lookBack = TicTacTec.TA.Library.Core.CdlShootingStarLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ' As in Takuri, the array holds one slot per scorable bar.
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlShootingStar(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Maps TA-Lib's scored bars back onto the caller's row order.
        Array.Reverse(outInteger)
        Return outInteger
    End Function


    ''' <summary>
    ''' Same pipeline as Takuri, calling the separating-lines recognizer through its
    ''' CdlSeperatingLines entry points.
    ''' </summary>
    Public Shared Function SeparatingLines(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' Matches the CdlSeperatingLines call below, so the array size equals the count of bars it
        ' scores.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlSeperatingLinesLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlSeperatingLines(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' After this reversal, index k again refers to input row k.
        Array.Reverse(outInteger)
        Return outInteger
    End Function


    ''' <summary>
    ''' Same pipeline as Takuri, scoring the rising and falling three-methods pattern.
    ''' </summary>
    Public Shared Function risefall3(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' This recognizer spans several bars, so its lookback trims that many of the oldest input
        ' rows from the result.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlRiseFall3MethodsLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlRiseFall3Methods(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Reversed back so the results share the caller's row order.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, scoring each bar with the rickshaw-man recognizer.
    ''' </summary>
    Public Shared Function Rickshaw(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' The lookback and the call below must refer to the same recognizer to keep the array size
        ' consistent.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlRickshawManLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlRickshawMan(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Realigns the results with input rows after the column reversal.
        Array.Reverse(outInteger)
        Return outInteger
    End Function

    ''' <summary>
    ''' Same pipeline as Takuri, scoring the two-bar piercing pattern.
    ''' </summary>
    Public Shared Function Piercing(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' For a two-bar pattern the lookback is at least 1, so at least the oldest input row gets
        ' no result.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlPiercingLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlPiercing(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' Restores input order so that outInteger(k) corresponds to input row k.
        Array.Reverse(outInteger)
        Return outInteger
    End Function
    ''' <summary>
    ''' Same pipeline as Takuri, scoring the on-neck pattern.
    ''' </summary>
    Public Shared Function OnNeckPattern(ByVal Data As Object) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        ' Sizes the result from the same recognizer that CdlOnNeck uses below.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlOnNeckLookback
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        Dim retCode = TicTacTec.TA.Library.Core.CdlOnNeck(0, UBound(arrData), opens, highs, lows, closes, outBeg, outNBElement, outInteger)
        ' The paired reversal keeps the results aligned with Data's rows.
        Array.Reverse(outInteger)
        Return outInteger
    End Function
    ''' <summary>
    ''' Same pipeline as Takuri, but the recognizer takes a penetration value, passed here as
    ''' _penetration, which is only used when the default-values setting is off.
    ''' </summary>
    Public Shared Function MorningStar(ByVal Data As Object, _penetration As Double) As Object
        Dim arrData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim opens As Double()
        ReDim opens(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            opens(i) = arrData(i, 0)
        Next
        Dim highs As Double()
        ReDim highs(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            highs(i) = arrData(i, 1)
        Next
        Dim lows As Double()
        ReDim lows(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            lows(i) = arrData(i, 2)
        Next
        Dim closes As Double()
        ReDim closes(arrData.GetUpperBound(0))
        For i As Integer = 0 To UBound(arrData)
            closes(i) = arrData(i, 3)
        Next
        Array.Reverse(closes)
        Array.Reverse(opens)
        Array.Reverse(highs)
        Array.Reverse(lows)
        Dim penetration As Double
        ' When UseDefaultValuesforTech is on, the caller's _penetration is ignored and 0.3 is
        ' used, so the same data gives the same result whatever argument is passed.
        If My.Settings.UseDefaultValuesforTech = True Then
            penetration = 0.3
        Else
            penetration = _penetration
        End If

        ' The lookback is requested with the same penetration that is passed to CdlMorningStar, so
        ' the output size matches the count TA-Lib writes.
        Dim lookBack = TicTacTec.TA.Library.Core.CdlMorningStarLookback(penetration)
        Dim length = UBound(arrData) - lookBack + 1
        Dim outBeg As Integer
        Dim outNBElement As Integer
        Dim outInteger As Integer()
        ReDim outInteger(length - 1)
        ' penetration sits between the price arrays and the outputs in TA-Lib's argument order.
        Dim retCode = TicTacTec.TA.Library.Core.CdlMorningStar(0, UBound(arrData), opens, highs, lows, closes, penetration, outBeg, outNBElement, outInteger)
        ' Same realignment as in the other recognizers: index k of the result belongs to input row
        ' k.
        Array.Reverse(outInteger)
        Return outInteger
    End Function
End Class

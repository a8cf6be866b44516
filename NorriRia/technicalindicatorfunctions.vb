' Detects candlestick patterns over a block of price rows by handing them to TA-Lib's Core
' candlestick functions, one public shared function per pattern. Each function follows the same
' path: the shared helper turns the input into a two-dimensional array of doubles, four loops copy
' its columns 0 to 3 into separate open, high, low and close arrays, all four are reversed, the
' library scans them from index 0 to the last row, and the integer output is reversed back. No
' state is shared between calls. Row k of the returned array lines up with row k of the input, and
' the last lookback rows of the input get no entry.
Imports TicTacTec.TA.Library
Imports TicTacTec.TA

Imports NorriRia.Common


Partial Public Class TechnicalIndicatorFunctions


    ''' <summary>
    ''' Returns one integer per input row that has enough rows after it in input order to fill
    ''' Doji's lookback window; TA-Lib writes a non-zero value where the pattern is found and 0
    ''' elsewhere.
    ''' </summary>
    Public Shared Function Doji(ByVal data As Object) As Object

        ' Every loop below reads this as an N-by-4 array with columns in open, high, low, close
        ' order, and UBound on it gives the upper bound of the first dimension, so it counts rows.
        Dim prices = TechnicalCommonMethods.OHLCDoubleData(data)

        Dim open As Double()


        ' Each series gets one slot per row, so all four arrays have the same length, which the
        ' library needs because it reads them with the same indices.
        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        ' TA-Lib treats index 0 as the earliest bar and looks back from later indices, so after
        ' this reversal input row 0 is read as the latest bar. All four arrays must be reversed
        ' together or a candle would mix values from different rows.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' Sized to the number of bars TA-Lib can score from index 0 to the end, rows minus
        ' lookback: 10 rows with a lookback of 3 gives result(9 - 3), seven elements for library
        ' indices 3 to 9. With exactly lookback rows the bound is -1 and the array is empty; fewer
        ' rows give a negative size, which VB rejects at run time.
        Dim result(UBound(prices) - Core.CdlDojiLookback) As Integer

        ' Scans the whole range 0 to UBound, and the library writes its first output, for index
        ' lookback, into result(0). The two -10 literals fill the begin-index and element-count
        ' out parameters; being literals, they are passed as temporaries, so what the library
        ' writes back to them is not kept.
        Dim b As Integer = Core.CdlDoji(0, UBound(prices), open, high, low, close, -10, -10, result)

        ' Reversing back restores input order: in the 10-row example, library index 9 (input row
        ' 0) moves to result(0) and library index 3 (input row 6) to result(6), so rows 7 to 9
        ' have no value.
        Array.Reverse(result)

        Return result

    End Function


    ''' <summary>
    ''' Same extraction, reversal and alignment as Doji, scored with Cdl2Crows; its lookback decides
    ''' how many of the oldest input rows go without a result.
    ''' </summary>
    Public Shared Function TwoCrows(ByVal data As Object) As Object


        Dim prices = TechnicalCommonMethods.OHLCDoubleData(data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.Cdl2CrowsLookback) As Integer

        Dim b As Integer = Core.Cdl2Crows(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function

    ''' <summary>
    ''' Follows the Doji path with Cdl3LineStrike, a multi-bar pattern, so each result row depends
    ''' on that row and the rows after it in input order, up to the lookback.
    ''' </summary>
    Public Shared Function ThreeLineStrike(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' The lookback here must belong to the same pattern as the call below, or the array length
        ' would not match the count the library writes.
        Dim result(UBound(prices) - Core.Cdl3LineStrikeLookback) As Integer

        Dim b As Integer = Core.Cdl3LineStrike(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function


    ''' <summary>
    ''' Uses Cdl3Inside, which gives a single series whose sign tells the up variant from the down
    ''' variant.
    ''' </summary>
    Public Shared Function ThreeInsideUpDown(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.Cdl3InsideLookback) As Integer

        Dim b As Integer = Core.Cdl3Inside(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result


    End Function

    ''' <summary>
    ''' Same path as Doji with CdlCounterAttack; a positive value marks the bullish form and a
    ''' negative one the bearish form.
    ''' </summary>
    Public Shared Function CounterAttack(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlCounterAttackLookback) As Integer

        Dim b As Integer = Core.CdlCounterAttack(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result


    End Function

    ''' <summary>
    ''' Same path with CdlConcealBabysWall; the call and the lookback that sizes its result name the
    ''' same library pattern.
    ''' </summary>
    Public Shared Function ConcealingBabySwallow(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlConcealBabysWallLookback) As Integer

        Dim b As Integer = Core.CdlConcealBabysWall(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result


    End Function

    ''' <summary>
    ''' Same path with CdlMarubozu; results line up with input rows just as in Doji.
    ''' </summary>
    Public Shared Function Marubozu(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlMarubozuLookback) As Integer

        Dim b As Integer = Core.CdlMarubozu(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function

    ''' <summary>
    ''' Uses CdlClosingMarubozu, a separate library pattern with its own lookback, so for the same
    ''' input its result length can differ from Marubozu's.
    ''' </summary>
    Public Shared Function ClosingMarubozu(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlClosingMarubozuLookback) As Integer

        Dim b As Integer = Core.CdlClosingMarubozu(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function


    ''' <summary>
    ''' Scores CdlBeltHold with the same copy, reverse, call, reverse path.
    ''' </summary>
    Public Shared Function BetHold(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlBeltHoldLookback) As Integer

        Dim b As Integer = Core.CdlBeltHold(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function

    ''' <summary>
    ''' Scores CdlAdvanceBlock the same way; given enough rows, result(0) is the value for input row
    ''' 0.
    ''' </summary>
    Public Shared Function AdvancedBlock(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlAdvanceBlockLookback) As Integer

        Dim b As Integer = Core.CdlAdvanceBlock(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function

    ''' <summary>
    ''' Scores CdlBreakaway the same way; as with the other functions here, an input with exactly
    ''' lookback rows yields an empty array.
    ''' </summary>
    Public Shared Function Breakaway(ByVal Data As Object) As Object

        Dim prices = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim open As Double()

        ReDim open(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            open(i) = prices(i, 0)
        Next


        Dim high As Double()
        ReDim high(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            high(i) = prices(i, 1)
        Next

        Dim low As Double()
        ReDim low(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            low(i) = prices(i, 2)
        Next

        Dim close As Double()
        ReDim close(prices.GetUpperBound(0))
        For i = 0 To UBound(prices)
            close(i) = prices(i, 3)
        Next


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim result(UBound(prices) - Core.CdlBreakawayLookback) As Integer

        Dim b As Integer = Core.CdlBreakaway(0, UBound(prices), open, high, low, close, -10, -10, result)

        Array.Reverse(result)

        Return result

    End Function

End Class

' Computes candlestick-pattern signals with the TA-Lib Core recognizers over the price block
' returned by OHLCDoubleData. Each public function reads that block fresh and copies its four
' columns into open, high, low and close arrays. It reverses those arrays, runs one Core.Cdl*
' recognizer from index 0 to the last bar, and returns the integer results reversed back into the
' input's order. The result buffer is sized from the pattern's lookback, so it holds exactly the
' bars the recognizer can score. MorningStar and MorningDojiStar also need a penetration value:
' either a fixed 0.3, or one typed into ExcelApp.InputBox, depending on
' My.Settings.UseDefaultValuesforTech.
Imports AddinExpress.MSO
Imports TicTacTec.TA.Library


Partial Public Class AddinModule
    Inherits ADXAddinModule


#Region "54 Candle Stick Pattern"

    ''' <summary>
    ''' Returns the stick-sandwich signal array, one Integer per scored bar. With no As clause,
    ''' callers get it typed as Object. Every other function in this region repeats these steps and
    ''' changes only the recognizer, its lookback and, for the two star patterns, the penetration
    ''' argument.
    ''' </summary>
    Public Function StickSandwitch()

        Dim Array As Array
        ' The block is indexed (bar, column), with columns 0 to 3 read as open, high, low and
        ' close. The local named Array hides the type name, so the later Array.Reverse calls reach
        ' the shared System.Array.Reverse through this variable.
        Array = OHLCDoubleData(Nothing, False)
        ' Each column copy runs to UBound of the first dimension, so every one-dimensional array
        ' gets exactly one slot per bar, and index i in all four refers to the same row.
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        ' All four series must be reversed together, since reversing only some would pair one
        ' bar's open with another bar's high, low or close.
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' A VB upper bound of n gives n+1 slots. With 100 bars (UBound 99) and a lookback of 2,
        ' this makes 98 slots, which equals the number of values the recognizer writes for the
        ' range 0 to 99.
        Dim OutInteger(UBound(Array) - Core.CdlStickSandwhichLookback) As Integer

        Dim rtCode As Core.RetCode

        ' The range covers every bar. TA-Lib cannot score the first lookback bars, so the first
        ' output value belongs to input index OutBegIndex and OutNBElement values are written. The
        ' return code, begin index and count are left unused here.
        rtCode = Core.CdlStickSandwhich(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        ' After the reversal, result j lines up with row j of the original block. In the 100-bar,
        ' lookback-2 example, 98 values cover rows 0 to 97, and rows 98 and 99 have no entry.
        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, but with the short-line recognizer.
    ''' </summary>
    Public Function ShortLineCandle()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The short-line lookback fixes how many trailing original rows get no result.
        Dim OutInteger(UBound(Array) - Core.CdlShortLineLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlShortLine(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        ' As in the other functions, the returned array is shorter than the bar count by the
        ' lookback, so a caller writing it beside the source rows covers only the leading rows.
        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the shooting-star recognizer.
    ''' </summary>
    Public Function ShootingStar()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The buffer length is UBound minus the shooting-star lookback plus one, which matches the
        ' number of values written when the range starts at 0.
        Dim OutInteger(UBound(Array) - Core.CdlShootingStarLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlShootingStar(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, calling the library's separating-lines recognizer, which is
    ''' spelled CdlSeperatingLines in Core.
    ''' </summary>
    Public Function SeparatingLines()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The buffer is sized from the matching CdlSeperatingLinesLookback. If the recognizer call
        ' is changed, this lookback must change with it, or the buffer length will not match the
        ' count written.
        Dim OutInteger(UBound(Array) - Core.CdlSeperatingLinesLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlSeperatingLines(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the rising/falling three methods recognizer.
    ''' </summary>
    Public Function risefall3()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' This lookback is larger than that of the single-bar patterns, so more trailing rows go
        ' without a result.
        Dim OutInteger(UBound(Array) - Core.CdlRiseFall3MethodsLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlRiseFall3Methods(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the rickshaw-man recognizer.
    ''' </summary>
    Public Function Rickshaw()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The rickshaw-man lookback sets both the buffer length and the number of trailing rows
        ' left without a value.
        Dim OutInteger(UBound(Array) - Core.CdlRickshawManLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlRickshawMan(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the piercing-pattern recognizer.
    ''' </summary>
    Public Function Piercing()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The buffer length is derived from CdlPiercingLookback so that it equals the count the
        ' recognizer writes.
        Dim OutInteger(UBound(Array) - Core.CdlPiercingLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlPiercing(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the on-neck recognizer.
    ''' </summary>
    Public Function OnNeckPattern()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The buffer is sized from CdlOnNeckLookback, following the same rule as the other
        ' functions.
        Dim OutInteger(UBound(Array) - Core.CdlOnNeckLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlOnNeck(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Follows StickSandwitch, but first picks a penetration value that is passed to both the
    ''' lookback and the recognizer.
    ''' </summary>
    Public Function MorningStar()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer

        ' Penetration is a fraction. It is fixed at 0.3 when defaults are enabled; otherwise it
        ' comes from the user.
        Dim redPen As Double

        ' When UseDefaultValuesforTech is True, no prompt is shown, and every call uses 0.3.
        If My.Settings.UseDefaultValuesforTech = True Then
            redPen = 0.3
        Else
            ' ExcelApp.InputBox returns False when the user cancels, and otherwise returns the
            ' entry, with 0.3 prefilled.
            Dim answer As Object = ExcelApp.InputBox("What penetration level", Default:=0.3)
            ' Cancel is detected by the Boolean return and aborts the whole function before any
            ' pattern work is done.
            If TypeOf answer Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            ' The reply is converted to Double here. Text that cannot be read as a number throws
            ' at this assignment instead of reaching the recognizer.
            redPen = answer
        End If

        ' The lookback is computed with the same redPen passed to CdlMorningStar below, so the
        ' buffer length matches what the recognizer writes.
        Dim OutInteger(UBound(Array) - Core.CdlMorningStarLookback(redPen)) As Integer

        Dim rtCode As Core.RetCode

        ' Penetration goes before the output arguments in this overload. Passing a different value
        ' here than to the lookback call would make the buffer size disagree with the output
        ' count.
        rtCode = Core.CdlMorningStar(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            redPen, OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        ' The reversed result lines up with the source rows in the same way as in StickSandwitch.
        Return OutInteger

    End Function

    ''' <summary>
    ''' Same flow as MorningStar, including the penetration prompt, but with the morning doji star
    ''' recognizer. Here the prompt also passes a title argument.
    ''' </summary>
    Public Function MorningDojiStar()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer

        Dim redPen As Double

        If My.Settings.UseDefaultValuesforTech = True Then
            redPen = 0.3
        Else
            ' As in MorningStar, Cancel yields False, and the typed text is converted to Double on
            ' the assignment below.
            Dim answer As Object = ExcelApp.InputBox("What penetration level", "NorriRia", Default:=0.3)
            If TypeOf answer Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            redPen = answer
        End If

        ' The buffer size again depends on redPen, so the prompt must be answered before the array
        ' can be allocated.
        Dim OutInteger(UBound(Array) - Core.CdlMorningDojiStarLookback(redPen)) As Integer

        Dim rtCode As Core.RetCode

        ' The same redPen is used for both the lookback and the recognizer, which keeps the buffer
        ' length equal to the output count.
        rtCode = Core.CdlMorningDojiStar(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            redPen, OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        Return OutInteger

    End Function

    ''' <summary>
    ''' Same steps as StickSandwitch, using the matching-low recognizer, with no extra parameters.
    ''' </summary>
    Public Function MatchingLow()

        Dim Array As Array
        Array = OHLCDoubleData(Nothing, False)
        Dim ArrayOpen(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayOpen(Counter) = Array(Counter, 0)
        Next
        Dim ArrayHigh(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayHigh(Counter) = Array(Counter, 1)
        Next
        Dim ArrayLow(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayLow(Counter) = Array(Counter, 2)
        Next
        Dim ArrayClose(Array.GetUpperBound(0)) As Double
        For Counter = 0 To UBound(Array)
            ArrayClose(Counter) = Array(Counter, 3)
        Next
        'Flip the array around so that the most recent is at top
        Array.Reverse(ArrayClose)
        Array.Reverse(ArrayOpen)
        Array.Reverse(ArrayHigh)
        Array.Reverse(ArrayLow)

        Dim OutBegIndex As Integer
        Dim OutNBElement As Integer
        ' The buffer length is derived from CdlMatchingLowLookback, using the same upper-bound
        ' rule as the other functions.
        Dim OutInteger(UBound(Array) - Core.CdlMatchingLowLookback) As Integer

        Dim rtCode As Core.RetCode

        rtCode = Core.CdlMatchingLow(0, UBound(Array), ArrayOpen, ArrayHigh, ArrayLow, ArrayClose, _
            OutBegIndex, OutNBElement, OutInteger)

        'Flip it back as we filled it backwards
        Array.Reverse(OutInteger)

        ' Rows beyond the result's length, the last lookback rows of the original block, have no
        ' matching-low value.
        Return OutInteger

    End Function

#End Region

End Class

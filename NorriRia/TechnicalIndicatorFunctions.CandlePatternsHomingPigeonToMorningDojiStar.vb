' Each public function turns price data into an integer series that marks, row by row, where one
' candlestick pattern occurs, using the TA-Lib core candle routines. Every function moves the data
' the same way. TechnicalCommonMethods.OHLCDoubleData yields a two-dimensional array whose columns
' 0 to 3 are copied out as open, high, low and close, and the four series are reversed. The
' library then scans the whole range, and its result array is reversed back before it is returned.
' Only MorningDojiStar takes a tuning value, and My.Settings.UseDefaultValuesforTech decides
' whether the caller's value is used.
Imports NorriRia.Common
Imports NorriRia.Functions
Imports NorriRia.MarketData
Imports TicTacTec.TA.Library

Partial Public Class TechnicalIndicatorFunctions

    '**
    '* Retrieves morning doji star CandleStick pattern for the past period. 
    '* *
    '*
    '* @method MorningDojiStar
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @param {Double} penetration
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function MorningDojiStar(Data As Object, ByVal _penetration As Double) As Object

        ' The indexing below fixes the column order: column 0 is open, 1 is high, 2 is low and 3
        ' is close. Each row of the array from OHLCDoubleData is one bar.
        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        ' GetUpperBound(0) and UBound with no rank argument both give the upper bound of the first
        ' dimension, so each copy has exactly one slot per row. Each copy is a new array, so
        ' reversing it in place later leaves the two-dimensional source untouched.
        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' The four series must be reversed together, or an open would be paired with another row's
        ' high, low or close. After this step, library index 0 is the source's last row.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' When UseDefaultValuesforTech is on, 0.3 is used and the _penetration argument is
        ' ignored.
        Dim penetration As Double
        If My.Settings.UseDefaultValuesforTech Then
            penetration = 0.3
        Else
            penetration = _penetration
        End If

        ' The output holds one slot per bar the library can judge, which is the row count minus
        ' the lookback. For example, 10 rows and a lookback of 2 give an upper bound of 9 - 2 = 7,
        ' so there are eight slots. The same penetration is passed to the lookback and to the
        ' call, so the size agrees with what the routine writes. If the row count equals the
        ' lookback, the upper bound is -1 and the array is empty.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlMorningDojiStarLookback(penetration)) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        ' The range 0 to the last row covers every bar. The library writes its first result, for
        ' bar outBegIdx, into outinteger(0) and reports the number written in outNBElement,
        ' setting both by reference. An entry is zero where the pattern is absent and nonzero
        ' where it is found.
        _ret = TicTacTec.TA.Library.Core.CdlMorningDojiStar(0, UBound(doublenArray), Open, High, Low,
            Close, penetration, outBegIdx, outNBElement, outinteger)

        ' Reversing restores the input's row order. In the 10-row example, library bars 2 to 9
        ' fill slots 0 to 7, and library bar j is input row 9 - j. After the reverse, slot k
        ' therefore holds the result for row k, and rows 8 and 9 (the last lookback rows) get no
        ' entry.
        Array.Reverse(outinteger)
        ' The Integer array is returned as Object and is shorter than the input by the lookback,
        ' so it lines up with the input from row 0.
        MorningDojiStar = outinteger

    End Function


    '**
    '* Retrieves matching low CandleStick pattern for the past period. 
    '* *
    '*
    '* @method MatchingLow
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function MatchingLow(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' The extraction is the same as in MorningDojiStar: columns 0 to 3 of the OHLCDoubleData
        ' result become open, high, low and close, one value per row.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' The rows are handed to the library in the opposite order, and the output is turned back
        ' below so that its indices match the input rows.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' CdlMatchingLowLookback takes no argument, and subtracting it leaves one slot per bar the
        ' matching low routine can evaluate.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlMatchingLowLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlMatchingLow(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' After this reverse, slot k refers to input row k, and the trailing lookback rows of the
        ' input have no value.
        Array.Reverse(outinteger)
        MatchingLow = outinteger

    End Function

    '**
    '* Retrieves long line CandleStick pattern for the past period. 
    '* *
    '*
    '* @method LongLineCandle
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function LongLineCandle(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' Each price series gets its own array of the same length, which the library needs because
        ' it reads all four over one shared index range.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' Open, high, low and close are reversed as a set so that each bar's four prices stay at
        ' one index.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The array is sized from CdlLongLineLookback, the number of leading bars the long line
        ' routine skips before its first result.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlLongLineLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        ' Scanning from 0 to the last row, the routine fills outinteger from its first element
        ' onward.
        _ret = TicTacTec.TA.Library.Core.CdlLongLine(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' Turning the result around puts slot k against input row k, the same alignment as the
        ' other functions in this class.
        Array.Reverse(outinteger)
        LongLineCandle = outinteger

    End Function

    '**
    '* Retrieves long legged doji CandleStick pattern for the past period. 
    '* *
    '*
    '* @method LongLeggedDoji
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function LongLeggedDoji(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' The input goes through the same OHLCDoubleData conversion and column split as every
        ' function here, so all the pattern functions read the same price layout.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh

        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' All four series are reversed before the call so the library sees the rows from last to
        ' first.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode
        ' The length equals the row count minus CdlLongLeggedDojiLookback, so it shrinks as the
        ' lookback grows.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlLongLeggedDojiLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlLongLeggedDoji(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' Reversing aligns the long legged doji results with the input rows starting at row 0.
        Array.Reverse(outinteger)
        LongLeggedDoji = outinteger

    End Function



    '**
    '* Retrieves ladder bottom CandleStick pattern for the past period. 
    '* *
    '*
    '* @method LadderBottom
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function LadderBottom(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' Columns 0 to 3 of each row are split into four parallel series. LadderBottom needs
        ' several consecutive bars, so its lookback is larger than that of single-bar patterns.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' Reversal keeps the four series paired row by row while handing them to the library in
        ' the opposite order.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The array is sized from CdlLadderBottomLookback, so the last lookback rows of the input
        ' have no output slot.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlLadderBottomLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlLadderBottom(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' After this step, slot k belongs to input row k.
        Array.Reverse(outinteger)
        LadderBottom = outinteger

    End Function

    '**
    '* Retrieves kicking CandleStick pattern for the past period. 
    '* *
    '*
    '* @method Kicking
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function Kicking(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' The same open, high, low and close split as above feeds the kicking routine.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' The four arrays are reversed together so that each index still describes one bar.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The row count minus CdlKickingLookback is the number of results the library writes for
        ' the full range.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlKickingLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlKicking(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' The reverse restores the input's row order for the caller.
        Array.Reverse(outinteger)
        Kicking = outinteger

    End Function

    '**
    '* Retrieves kicking by length CandleStick pattern for the past period. 
    '* *
    '*
    '* @method KickingByLength
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function KickingByLength(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' KickingByLength reads the same four columns and differs from Kicking only in the library
        ' routine it calls.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen


        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' As in every function here, the four series are reversed before the call and the output
        ' is reversed after it.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The slot count comes from CdlKickingByLengthLookback, so it stays consistent with the
        ' routine below.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlKickingByLengthLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlKickingByLength(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' Index k of the returned array corresponds to input row k.
        Array.Reverse(outinteger)
        KickingByLength = outinteger

    End Function

    '**
    '* Retrieves inverted hammer CandleStick pattern for the past period. 
    '* *
    '*
    '* @method InvertedHammer
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function InvertedHammer(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' Open, high, low and close are copied out of the OHLCDoubleData array by column for the
        ' inverted hammer routine.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' Reversing the four series together keeps each bar's prices at one index.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The array is sized from CdlInvertedHammerLookback, and its length is the row count minus
        ' that lookback.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlInvertedHammerLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlInvertedHammer(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' This reverse undoes the order change made to the input before the call.
        Array.Reverse(outinteger)
        InvertedHammer = outinteger

    End Function

    '**
    '* Retrieves in neck CandleStick pattern for the past period. 
    '* *
    '*
    '* @method InNeckPattern
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function InNeckPattern(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' The same four-column split feeds the in neck routine.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' The four arrays are reversed as a group before being passed to the library.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' CdlInNeckLookback sets how many leading library bars have no result, and so how much
        ' shorter the output is than the input.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlInNeckLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlInNeck(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' After reversal, the results line up with the input rows from row 0.
        Array.Reverse(outinteger)
        InNeckPattern = outinteger

    End Function

    '**
    '* Retrieves identical three crows CandleStick pattern for the past period. 
    '* *
    '*
    '* @method IdenticalThreeCrows
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function IdenticalThreeCrows(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' The identical three crows routine reads the same open, high, low and close columns as
        ' the other functions.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' The four series are reversed together so the library receives whole bars in the opposite
        ' order.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' Subtracting CdlIdentical3CrowsLookback from the last row index gives the output's upper
        ' bound.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlIdentical3CrowsLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlIdentical3Crows(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' Slot k of the result refers to input row k, and the final lookback rows have none.
        Array.Reverse(outinteger)
        IdenticalThreeCrows = outinteger

    End Function

    '**
    '* Retrieves homing pigeon CandleStick pattern for the past period. 
    '* *
    '*
    '* @method HomingPigieon
    '* @for TechnicalIndicatorFunctions
    '* @param data
    '* @return {Object}
    '* @sample  =MHis("C","1/1/2005",,"daily",,,,,,,true)
    Public Shared Function HomingPigieon(Data As Object) As Object

        Dim High As Double()
        Dim Low As Double()
        Dim Open As Double()
        Dim Close As Double()
        ' HomingPigieon follows the same steps as the other functions: split the columns, reverse,
        ' call the library, then reverse the result.
        Dim doublenArray = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim tempOpen(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempOpen(i) = doublenArray(i, 0)
        Next
        Open = tempOpen

        Dim tempHigh(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempHigh(i) = doublenArray(i, 1)
        Next
        High = tempHigh


        Dim tempLow(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempLow(i) = doublenArray(i, 2)
        Next
        Low = tempLow

        Dim tempClose(doublenArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(doublenArray)
            tempClose(i) = doublenArray(i, 3)
        Next
        Close = tempClose

        ' Open, high, low and close are reversed together so each index still holds one bar.
        Array.Reverse(Close)
        Array.Reverse(Open)
        Array.Reverse(High)
        Array.Reverse(Low)
        Dim _ret As TicTacTec.TA.Library.Core.RetCode

        ' The array is sized from CdlHomingPigeonLookback, the lookback of the routine called
        ' below.
        Dim outinteger(UBound(doublenArray) - TicTacTec.TA.Library.Core.CdlHomingPigeonLookback()) As Integer
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        _ret = TicTacTec.TA.Library.Core.CdlHomingPigeon(0, UBound(doublenArray), Open, High, Low,
            Close, outBegIdx, outNBElement, outinteger)

        ' The reverse returns the results to the input's row order, so index k matches input row
        ' k.
        Array.Reverse(outinteger)
        HomingPigieon = outinteger

    End Function

End Class

' Turns worksheet price ranges into candlestick-pattern, volume, momentum and trend-line series by
' calling the TicTacTec TA-Lib port. Each public function fetches a range through OHLCDoubleData,
' VolumeDoubleData or AnySeriesDoubleData and copies its columns into Double arrays. It then
' reverses those arrays, runs one library routine from index 0 to the last row, and reverses the
' output back. Tunable inputs come from fixed defaults when My.Settings.UseDefaultValuesforTech is
' True, and otherwise from an input box. The functions share no state apart from that setting and
' the Excel application, so they can be called in any order.
Imports AddinExpress.MSO
Imports Tweetinvi.Core
Imports System.IO.Compression
Imports System.Linq
Imports System.Security.Policy
Imports AddinExpress.XL
Imports System.Web
Imports Newtonsoft.Json.Linq
Imports DevExpress.XtraEditors
Imports NorriRia.Utilities
Imports System.Xml.Serialization

Imports MathNet

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Trend Move string accepts 1 parameter upperbound %,lowerboundary %"
#End Region


#Region "Market XL Wizard Functions"

#Region "Pattern Recognition"


    ''' <summary>
    ''' Runs the library's three-line-strike recognizer over the whole OHLC range and returns an
    ''' Integer array holding one signed pattern code per row that has enough history, with 0 where
    ''' the pattern is absent.
    ''' </summary>
    Public Function ThreeLineStrike()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            ' Column 0 of the fetched block fills closeArr, 1 openArr, 2 highArr and 3 lowArr, and
            ' each array gets exactly one slot per row, so index i in all four refers to the same
            ' sheet row.
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        ' All four series are reversed together so that each row's values keep sharing an index;
        ' reversing only some of them would pair values from different candles.
        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        ' The library fills outBeginIdx with the first input index that produced a value and
        ' outNBElement with how many values it wrote into outInteger.
        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ' The output is sized to the rows left after the lookback: with 10 rows (UBound 9) and a
        ' lookback of 2, the upper bound is 7, giving 8 slots. If there are fewer rows than the
        ' lookback needs, the upper bound drops below -1 and the ReDim throws.
        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.Cdl3LineStrikeLookback)
        ' Start 0 and end UBound cover every row. retCode is kept but not examined here, so
        ' whatever the library leaves in outInteger is what the caller gets.
        retCode = TicTacTec.TA.Library.Core.Cdl3LineStrike(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        ' Reversing back restores the sheet's row order. In the 10-row example, output(0) pairs
        ' with sheet row 0 and output(7) with row 7, and the last two sheet rows get no value. If
        ' the library wrote fewer values than there are slots, the unwritten zeros end up at the
        ' front.
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Same fetch, split, reverse and call pipeline as ThreeLineStrike, but using the library's
    ''' three-inside up/down recognizer; its own lookback sets the output length.
    ''' </summary>
    Public Function ThreeInsideUpDown()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.Cdl3InsideLookback)
        retCode = TicTacTec.TA.Library.Core.Cdl3Inside(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Counter-attack recognizer on the same reversed OHLC arrays; only the routine and its
    ''' lookback differ from the other pattern functions.
    ''' </summary>
    Public Function CounterAttack()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlCounterAttackLookback)
        retCode = TicTacTec.TA.Library.Core.CdlCounterAttack(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Concealing-baby-swallow recognizer on the reversed OHLC arrays; the output shrinks by that
    ''' routine's lookback.
    ''' </summary>
    Public Function ConcealingBabySwallow()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlConcealBabysWallLookback)
        retCode = TicTacTec.TA.Library.Core.CdlConcealBabysWall(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Marubozu recognizer on the reversed OHLC arrays, returning one code per row that is past the
    ''' lookback.
    ''' </summary>
    Public Function Marubozu()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlMarubozuLookback)
        retCode = TicTacTec.TA.Library.Core.CdlMarubozu(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' The closing marubozu test on the same data as Marubozu, in the same row order.
    ''' </summary>
    Public Function ClosingMarubozu()
        ' Unlike the other pattern functions, nothing is split or reversed here; the fetched array
        ' goes to the helper exactly as OHLCDoubleData returned it.
        Return TechnicalIndicatorFunctions.ClosingMarubozu(OHLCDoubleData(Nothing, False))
    End Function

    ''' <summary>
    ''' Belt-hold recognizer on the reversed OHLC arrays, using the same sizing and reversal steps
    ''' as ThreeLineStrike.
    ''' </summary>
    Public Function BetHold()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlBeltHoldLookback)
        retCode = TicTacTec.TA.Library.Core.CdlBeltHold(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Advance-block recognizer on the reversed OHLC arrays; its output length is the row count
    ''' minus its lookback.
    ''' </summary>
    Public Function AdvancedBlock()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlAdvanceBlockLookback)
        retCode = TicTacTec.TA.Library.Core.CdlAdvanceBlock(0, UBound(excArray), closeArr, openArr, highArr, lowArr, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function

    ''' <summary>
    ''' Abandoned-baby recognizer, the only pattern function here that takes a tunable input: a
    ''' penetration fraction with a default of 0.03.
    ''' </summary>
    Public Function AbondonedBaby()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Dim inputPenetration As Double
        ' With the setting on, no prompt appears and 0.03 is always used.
        If My.Settings.UseDefaultValuesforTech = True Then
            inputPenetration = 0.03
        Else
            ' The Excel input box returns False on Cancel, which ends the job as a cancelled range
            ' prompt does.
            Dim penetrationInput As Object = ExcelApp.InputBox("What penetration level", "NorriRia", 0.03)
            If TypeOf penetrationInput Is Boolean Then Throw New Exception("Incorrect inputs, try again.")
            ' A typed value that is not numeric passes the Boolean test and makes CDbl throw an
            ' InvalidCastException instead.
            inputPenetration = CDbl(penetrationInput)
        End If
        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outInteger As Integer()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode


        ' The lookback is computed with the same penetration that the recognizer receives, so the
        ' output size matches what that call produces.
        ReDim outInteger(UBound(excArray) - TicTacTec.TA.Library.Core.CdlAbandonedBabyLookback(inputPenetration))
        retCode = TicTacTec.TA.Library.Core.CdlAbandonedBaby(0, UBound(excArray), closeArr, openArr, highArr, lowArr, inputPenetration, outBeginIdx, outNBElement, outInteger)
        Array.Reverse(outInteger)
        Return outInteger

    End Function


#End Region

#Region "Volume functions"

    ''' <summary>
    ''' Builds an on-balance-volume series by combining a price series from the OHLC range with the
    ''' first column of the volume range. Both are reversed the same way, so their indices line up.
    ''' </summary>
    Public Function OnBalanceVolume()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = OHLCDoubleData(Nothing, False)
        Dim closeArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            closeArr(i) = excArray(i, 0)
        Next
        Dim openArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            openArr(i) = excArray(i, 1)
        Next
        Dim highArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            highArr(i) = excArray(i, 2)
        Next
        Dim lowArr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            lowArr(i) = excArray(i, 3)
        Next

        Array.Reverse(lowArr)
        Array.Reverse(closeArr)
        Array.Reverse(openArr)
        Array.Reverse(highArr)

        Dim volumeArr As Array
        ' The volume range is fetched separately and only its column 0 is used.
        volumeArr = VolumeDoubleData()
        Dim volArr(volumeArr.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(volumeArr)
            volArr(i) = volumeArr(i, 0)
        Next
        'reverse them
        Array.Reverse(volArr)

        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outDouble As Double()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ReDim outDouble(UBound(excArray) - TicTacTec.TA.Library.Core.ObvLookback)
        ' The end index comes from the OHLC range, so the volume range needs at least as many rows
        ' as the OHLC range or the library reads past volArr. lowArr, filled from column 3, is the
        ' price series passed.
        retCode = TicTacTec.TA.Library.Core.Obv(0, UBound(excArray), lowArr, volArr, outBeginIdx, outNBElement, outDouble)
        Array.Reverse(outDouble)
        Return outDouble

    End Function


#End Region

#Region "Momentum Functions"
    ''' <summary>
    ''' Chande momentum oscillator over the first column of any chosen series. The period defaults
    ''' to 14, and a failing return code is turned into an exception.
    ''' </summary>
    Public Function ChandeMomentumIndicator()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = AnySeriesDoubleData()
        Dim arr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            arr(i) = excArray(i, 0)
        Next
        'reverse them
        Array.Reverse(arr)

        Dim inputPeriod As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            inputPeriod = 14
        Else
            ' Interaction.InputBox returns an empty string on Cancel, and CType of that to Integer
            ' throws, which ends the call before any calculation.
            inputPeriod = CType(InputBox("Time Period", , 14), Integer)
        End If
        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outDouble As Double()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' The lookback depends on the chosen period, so a longer period leaves fewer output rows.
        ReDim outDouble(UBound(excArray) - TicTacTec.TA.Library.Core.CmoLookback(inputPeriod))

        retCode = TicTacTec.TA.Library.Core.Cmo(0, UBound(excArray), arr, inputPeriod, outBeginIdx, outNBElement, outDouble)
        ' An unacceptable period, for example, makes the library return a non-success code, which
        ' is reported as an ArgumentException naming that code.
        If retCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())
        Array.Reverse(outDouble)
        Return outDouble

    End Function

    ''' <summary>
    ''' Rate of change in ratio form, with a default period of 10, over the first column of any
    ''' chosen series, using the same prompt and error handling as ChandeMomentumIndicator.
    ''' </summary>
    Public Function RateOfChanger()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = AnySeriesDoubleData()
        Dim arr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            arr(i) = excArray(i, 0)
        Next
        'reverse them
        Array.Reverse(arr)
        Dim inputPeriod As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            inputPeriod = 10
        Else
            inputPeriod = CType(InputBox("Time Period", , 10), Integer)
        End If
        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outDouble As Double()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ReDim outDouble(UBound(excArray) - TicTacTec.TA.Library.Core.RocRLookback(inputPeriod))

        ' RocR divides each price by the price period rows earlier in the reversed order. With
        ' period 10, a price of 110 whose value ten rows back was 100 gives 1.1.
        retCode = TicTacTec.TA.Library.Core.RocR(0, UBound(excArray), arr, inputPeriod, outBeginIdx, outNBElement, outDouble)
        If retCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())
        Array.Reverse(outDouble)
        Return outDouble

    End Function


    ''' <summary>
    ''' Exponential moving average of the first column of any chosen series, with a default period
    ''' of 30.
    ''' </summary>
    Public Function EMA1()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = AnySeriesDoubleData()
        Dim arr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            arr(i) = excArray(i, 0)
        Next
        'reverse them
        Array.Reverse(arr)
        Dim inputPeriod As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            inputPeriod = 30
        Else
            inputPeriod = CType(InputBox("Time Period", , 30), Integer)
        End If
        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outDouble As Double()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' With 100 rows and a lookback equal to period minus 1 (29 for the default), the upper
        ' bound is 99 - 29 = 70, giving 71 averaged values.
        ReDim outDouble(UBound(excArray) - TicTacTec.TA.Library.Core.EmaLookback(inputPeriod))

        retCode = TicTacTec.TA.Library.Core.Ema(0, UBound(excArray), arr, inputPeriod, outBeginIdx, outNBElement, outDouble)
        If retCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retCode.ToString())
        Array.Reverse(outDouble)
        Return outDouble

    End Function


#End Region

#Region "Overlap Studies"

    ''' <summary>
    ''' Hilbert-transform instantaneous trend line over the first column of any chosen series. It
    ''' takes no tunable input, so there is no prompt and no setting check.
    ''' </summary>
    Public Function HTTrendLine()
        'reverse the array since gotechart reverses them on excel
        Dim excArray As Array = AnySeriesDoubleData()
        Dim arr(excArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(excArray)
            arr(i) = excArray(i, 0)
        Next
        'reverse them
        Array.Reverse(arr)
        Dim outNBElement As Integer
        Dim outBeginIdx As Integer
        Dim outDouble As Double()
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' This routine has a fixed lookback that can exceed the data length for short ranges, in
        ' which case this ReDim throws before the call.
        ReDim outDouble(UBound(excArray) - TicTacTec.TA.Library.Core.HtTrendlineLookback)

        ' As in the pattern functions, retCode is not examined, so the reversed outDouble is
        ' returned whatever the library reported.
        retCode = TicTacTec.TA.Library.Core.HtTrendline(0, UBound(excArray), arr, outBeginIdx, outNBElement, outDouble)
        Array.Reverse(outDouble)
        Return outDouble

    End Function


#End Region

#End Region


End Class

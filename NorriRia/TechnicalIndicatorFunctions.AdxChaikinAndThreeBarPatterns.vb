' Wraps the TicTacTec TA-Lib routines for ADX, Chaikin accumulation/distribution and several
' candlestick patterns so they can be called with loosely typed price tables. Every public
' function follows one pipeline. TechnicalCommonMethods.OHLCDoubleData turns the caller's object
' into a two-dimensional array, and each column is copied into its own Double array. All series
' are then reversed, and the library fills an output array whose size comes from its lookback
' function. That output is reversed back before it is returned. When the shared setting
' My.Settings.UseDefaultValuesforTech is on, it replaces the caller's period or penetration
' arguments with fixed values, and the functions keep no state between calls.
Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.DateTime
imports NorriRia.Common
imports NorriRia.Common.DateTimeUtil

Partial Public Class TechnicalIndicatorFunctions


    ''' <summary>
    ''' Returns the ADX series as Doubles, one value per input row that has enough history behind
    ''' it; the rows inside the library's lookback get no value.
    ''' </summary>
    Public Shared Function AverageDirectionalMovement(ByVal Data As Object, ByVal days As Integer) As Object
        ' The converted array is indexed (row, column); its first dimension sets the length of
        ' every series copied below, so all of them share the same bounds.
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim highArray(tempData.GetUpperBound(0)) As Double
        ' Each loop copies one column through CDbl; a cell whose value cannot convert to Double
        ' throws InvalidCastException and ends the call.
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        ' The library treats index 0 as the first bar in time and walks upward, so the series are
        ' reversed before the call; all of them must be reversed together, or bars from different
        ' rows would be mixed.
        Array.Reverse(closeArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        Dim intDays As Integer
        ' When the setting is on, the days argument is ignored and the period is fixed at 14.
        If My.Settings.UseDefaultValuesforTech Then
            intDays = 14
        Else
            intDays = days
        End If
        ' The bound UBound minus lookback gives rows minus lookback elements, which is how many
        ' values the library produces for the range 0 to UBound. Example: 10 rows with a lookback
        ' of 2 gives outArray(7), eight slots for reversed bars 2 through 9. With exactly lookback
        ' rows the bound is -1 and the array is empty; with fewer rows the negative size fails at
        ' allocation.
        Dim outArray(UBound(tempData) - TicTacTec.TA.Library.Core.AdxLookback(intDays)) As Double
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        ' The -10 seeds are only placeholders; the library writes the first computed bar index and
        ' the count of values back through these ByRef arguments.
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        ' Processes the full range 0 to UBound(tempData) and writes from outArray(0), so
        ' outArray(k) belongs to reversed bar outBegIdx + k.
        retCode = TicTacTec.TA.Library.Core.Adx(0, UBound(tempData), highArray, lowArray, closeArray, intDays, outBegIdx, outNBElement, outArray)
        ' Reversing restores the caller's row order, so element 0 lines up with the caller's first
        ' row and the caller's last lookback rows have no counterpart. In the 10-row example,
        ' result(0) matches caller row 0 and result(7) matches caller row 7, while rows 8 and 9
        ' get no value.
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns the Chaikin A/D oscillator as Doubles, reading price columns from one table and
    ''' volume from another, with the same reversal and sizing scheme as AverageDirectionalMovement.
    ''' </summary>
    Public Shared Function ChaikinADOscillator(ByVal Data As Object, ByVal _volume As Object, ByVal FastPeriod As Integer, ByVal SlowPeriod As Integer) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        Array.Reverse(closeArray)
        ' Volumes come from their own conversion and are reversed on their own, so they line up
        ' with the price rows only when both tables hold the same rows in the same order. The
        ' library call reads volume indexes up to the price table's UBound, so the volume table
        ' needs at least that many rows.
        Dim tempVolumes As System.Array = TechnicalCommonMethods.VolumeDoubleData(_volume)
        Dim volumes(tempVolumes.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempVolumes)
            volumes(Counter) = CDbl(tempVolumes(Counter, 0))
        Next Counter
        Array.Reverse(volumes)
        Dim intFastPeriod, intSlowPeriod As Integer
        ' Both periods are replaced together when the setting is on, fast 3 and slow 10, whatever
        ' the arguments say.
        If My.Settings.UseDefaultValuesforTech Then
            intFastPeriod = 3
            intSlowPeriod = 10
        Else
            intFastPeriod = FastPeriod
            intSlowPeriod = SlowPeriod
        End If
        ' The lookback depends on both periods, so the output length changes whenever either
        ' period changes.
        Dim outArray(UBound(tempData) - TicTacTec.TA.Library.Core.AdOscLookback(intFastPeriod, intSlowPeriod)) As Double
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.AdOsc(0, UBound(tempData), lowArray, closeArray, openArray, volumes, intFastPeriod, intSlowPeriod, outBegIdx, outNBElement, outArray)
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns the cumulative A/D line as Doubles; it takes no period, so the settings flag plays
    ''' no part here.
    ''' </summary>
    Public Shared Function ChaikinADLine(ByVal Data As Object, ByVal _volume As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(highArray)
        Array.Reverse(openArray)
        Array.Reverse(lowArray)
        Array.Reverse(closeArray)
        Dim tempVolumes As System.Array = TechnicalCommonMethods.VolumeDoubleData(_volume)
        Dim volumes(tempVolumes.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempVolumes)
            volumes(Counter) = CDbl(tempVolumes(Counter, 0))
        Next Counter
        Array.Reverse(volumes)
        ' AdLookback is subtracted the same way as in the other functions; with a lookback of 0
        ' there is one output per row.
        Dim outArray(UBound(tempData) - TicTacTec.TA.Library.Core.AdLookback) As Double
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.Ad(0, UBound(tempData), lowArray, closeArray, openArray, volumes, outBegIdx, outNBElement, outArray)
        ' Reversal puts the running values back in the caller's row order, with result(0) matching
        ' the caller's first row.
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns Integer pattern codes for the three-outside candlestick pattern, one per row that
    ''' has enough preceding bars.
    ''' </summary>
    Public Shared Function ThreeOutsideUpDown(ByVal Data As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The output is Integer because the candlestick routines emit pattern codes rather than
        ' prices; the extra parentheses around the bound change nothing.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.Cdl3OutsideLookback)) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        ' Only the four price series are passed, so the settings flag is not consulted here or in
        ' the other fixed-pattern detectors below.
        retCode = TicTacTec.TA.Library.Core.Cdl3Outside(0, UBound(tempData), openArray, highArray, lowArray, closeArray, outBegIdx, outNBElement, outArray)
        ' As in AverageDirectionalMovement, reversing aligns result(0) with the caller's first
        ' row.
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Uses the same pipeline as ThreeOutsideUpDown; only the library's lookback and detection
    ''' routine differ.
    ''' </summary>
    Public Shared Function ThreeStarsInTheSouth(ByVal Data As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The size must come from this pattern's own lookback. Another pattern's lookback would
        ' leave slots the library never fills, or give fewer slots than it writes.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.Cdl3StarsInSouthLookback)) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.Cdl3StarsInSouth(0, UBound(tempData), openArray, highArray, lowArray, closeArray, outBegIdx, outNBElement, outArray)
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns Integer pattern codes from the library's three-black-crows detector, aligned to the
    ''' caller's rows the same way as the other pattern functions.
    ''' </summary>
    Public Shared Function ThreeBlackCrows(ByVal Data As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The array is sized from this detector's own lookback so that it matches the number of
        ' codes the library writes for the range 0 to UBound.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.Cdl3BlackCrowsLookback)) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.Cdl3BlackCrows(0, UBound(tempData), openArray, highArray, lowArray, closeArray, outBegIdx, outNBElement, outArray)
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns Integer pattern codes from the library's three-white-soldiers detector, using the
    ''' same column copying and reversal as the other detectors.
    ''' </summary>
    Public Shared Function ThreeAdvancingWhiteSoldiers(ByVal Data As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The bound comes from Cdl3WhiteSoldiersLookback; a change to the detector call must be
        ' matched here.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.Cdl3WhiteSoldiersLookback)) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.Cdl3WhiteSoldiers(0, UBound(tempData), openArray, highArray, lowArray, closeArray, outBegIdx, outNBElement, outArray)
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Detects the dark cloud cover pattern; unlike the fixed patterns, it takes a penetration
    ''' ratio that the library uses in its test.
    ''' </summary>
    Public Shared Function DarkCloudColor(ByVal Data As Object, ByVal _penetration As Double) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The value is held as a Double, so fractional ratios pass through unchanged; the default
        ' 0.3 replaces the caller's value when the settings flag is on.
        Dim intpenetration As Double
        If My.Settings.UseDefaultValuesforTech Then
            intpenetration = 0.3
        Else
            intpenetration = _penetration
        End If
        ' The lookback takes the penetration value too, so the output size is computed from the
        ' same value the detector receives.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.CdlDarkCloudCoverLookback(intpenetration))) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.CdlDarkCloudCover(0, UBound(tempData), openArray, highArray, lowArray, closeArray, intpenetration, outBegIdx, outNBElement, outArray)
        ' After reversal, the codes line up with the caller's rows from the first row onward.
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Detects the evening star pattern, again with a penetration ratio that falls back to 0.3
    ''' under the settings flag.
    ''' </summary>
    Public Shared Function EveningStar(ByVal Data As Object, ByVal _penetration As Double) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        Dim intpenetration As Double
        If My.Settings.UseDefaultValuesforTech Then
            intpenetration = 0.3
        Else
            intpenetration = _penetration
        End If
        ' The same penetration value feeds both the lookback and the detector, so the array length
        ' matches what the library writes.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.CdlEveningStarLookback(intpenetration))) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.CdlEveningStar(0, UBound(tempData), openArray, highArray, lowArray, closeArray, intpenetration, outBegIdx, outNBElement, outArray)
        Array.Reverse(outArray)
        Return outArray
    End Function

    ''' <summary>
    ''' Returns Integer pattern codes from the library's harami-cross detector; it takes no
    ''' parameters beyond the price series.
    ''' </summary>
    Public Shared Function HaramiCross(ByVal Data As Object) As Object
        Dim tempData As System.Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim openArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            openArray(Counter) = CDbl(tempData(Counter, 0))
        Next Counter
        Dim highArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            highArray(Counter) = CDbl(tempData(Counter, 1))
        Next Counter
        Dim lowArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            lowArray(Counter) = CDbl(tempData(Counter, 2))
        Next Counter
        Dim closeArray(tempData.GetUpperBound(0)) As Double
        For Counter As Integer = 0 To UBound(tempData)
            closeArray(Counter) = CDbl(tempData(Counter, 3))
        Next Counter
        Array.Reverse(closeArray)
        Array.Reverse(openArray)
        Array.Reverse(highArray)
        Array.Reverse(lowArray)
        ' The array is sized from CdlHaramiCrossLookback with the same rows-minus-lookback rule as
        ' the other functions.
        Dim outArray((UBound(tempData) - TicTacTec.TA.Library.Core.CdlHaramiCrossLookback)) As Integer
        Dim retCode As TicTacTec.TA.Library.Core.RetCode
        Dim outBegIdx As Integer = -10
        Dim outNBElement As Integer = -10
        retCode = TicTacTec.TA.Library.Core.CdlHaramiCross(0, UBound(tempData), openArray, highArray, lowArray, closeArray, outBegIdx, outNBElement, outArray)
        ' Reversal leaves the final rows of the caller's order, those inside the lookback, with no
        ' code.
        Array.Reverse(outArray)
        Return outArray
    End Function

End Class

' Wraps TA-Lib Core routines for stochastic, directional movement, money flow, CCI, balance of
' power, Aroon, APO and ADXR so they can be called with loosely typed price data. Each function
' runs the same pipeline. TechnicalCommonMethods turns the input into a two-dimensional double
' array, and its columns are copied into separate series and reversed. Parameters may be replaced
' by fixed defaults when My.Settings.UseDefaultValuesforTech is set. An output buffer is sized
' from the matching Core lookback, Core fills it, and the result is reversed back. The two-output
' indicators merge their series through Combine2ArraysOutput, and nothing is kept between calls
' apart from the shared settings flag read by every function that takes a period.
Imports TicTacTec.TA.Library

Partial Public Class TechnicalIndicatorFunctions



    ''' <summary>
    ''' Computes the slow stochastic as two series, SlowK and SlowD, from the high, low and close
    ''' columns and returns them merged into one object. The periods and MA-type codes go straight
    ''' to Core.Stoch unless the shared defaults setting replaces them.
    ''' </summary>
    Public Shared Function stoch(ByVal Data As Object, ByVal FastKPeriod As Int32, ByVal SlowKPeriod As Int32, ByVal SlowKMAType As Int32, ByVal SlowDPeriod As Int32, ByVal SlowDMAType As Int32) As Object
        'http://tadoc.org/indicator/STOCH.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        ' Column 0 of the converted array is read as high, 1 as low and 2 as close; every HL and
        ' HLC function in this class uses that layout, while BalanceOfPower shifts it by one to
        ' make room for open.
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        ' Core walks each series from index 0 forward as time order, so the inputs are flipped
        ' before the call; all series must be flipped together or the high, low and close of one
        ' bar would stop sharing an index.
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)

        ' When the shared setting is on, the caller's arguments are discarded and these fixed
        ' values are used instead; the lookback sizing below runs after this block, so it sees the
        ' same values that Core.Stoch receives.
        If My.Settings.UseDefaultValuesforTech Then
            FastKPeriod = 5
            SlowKPeriod = 3
            SlowDPeriod = 3
            SlowKMAType = 0
            SlowDMAType = 0
        Else
            FastKPeriod = FastKPeriod
            SlowKPeriod = SlowKPeriod
            SlowDPeriod = SlowDPeriod
            SlowKMAType = SlowKMAType
            SlowDMAType = SlowDMAType
        End If

        ' Core writes one value per row from its lookback onward, so the buffer holds row count
        ' minus lookback elements: with 100 rows UBound is 99, and if the lookback were 8 the
        ' bound would be 91, giving 92 slots. With exactly lookback rows the bound is -1 and the
        ' array is empty; fewer rows push the bound lower and the allocation throws.
        Dim outSlowK As Double() = New Double(UBound(inRealData) - Core.StochLookback(FastKPeriod, SlowKPeriod, SlowKMAType, SlowDPeriod, SlowDMAType)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: Stochastic
        ' [Abbreviation]: Stoch() "Stoch"
        ' [Description]: Stochastic
        ' [TFuncParams]: HLC
        ' [Parameter]: FastKPeriod
        ' [Parameter]: SlowKPeriod
        ' [Parameter]: SlowKMAType
        ' [Parameter]: SlowDPeriod
        ' [Parameter]: SlowDMAType
        ' [Output]: SlowK
        ' [Output]: SlowD
        ' [CustomUI]: displayFlags, TIDisplayFlags.Overlay
        ' [CustomUI]: shortName, Stoch

        Dim outSlowD As Double() = New Double(UBound(inRealData) - Core.StochLookback(FastKPeriod, SlowKPeriod, SlowKMAType, SlowDPeriod, SlowDMAType)) {}
        ' The variable named lookback is passed in Core's output-count position, so after the call
        ' it holds how many values were written, and outBegIdx1 holds the input index of the first
        ' one.
        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode

        ' Start index 0 and end index UBound cover every row, and Core fills SlowK and SlowD from
        ' index 0 of their buffers with the same count.
        retCode3 = Core.Stoch(0, UBound(inRealData), high, low, close, FastKPeriod, SlowKPeriod, SlowKMAType, SlowDPeriod, SlowDMAType, outBegIdx1, _
                              lookback, outSlowK, outSlowD)

        ' Flipping the outputs back restores the caller's row order and aligns output k with input
        ' row k: with 100 rows and 92 outputs, output 0 belongs to row 0 and output 91 to row 91,
        ' while the last 8 rows get no value.
        Array.Reverse(outSlowK)
        Array.Reverse(outSlowD)
        ' Both buffers were sized from the same lookback, so the two series merge row for row,
        ' with SlowK passed first.
        Return TechnicalIndicatorFunctions.Combine2ArraysOutput(outSlowK, outSlowD)
    End Function

    ''' <summary>
    ''' Computes plus directional movement from high and low only, with close never read; days
    ''' becomes 14 under the shared setting, and the flip, size, call and flip-back sequence matches
    ''' stoch.
    ''' </summary>
    Public Shared Function PLUS_DM(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/PLUS_DM.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' This sizing has to stay after the settings block. A lookback from a different days value
        ' would leave the buffer too short for Core's writes, or leave trailing zeros that the
        ' flip-back moves to the front, shifting every value off its row.
        Dim out As Double() = New Double(UBound(inRealData) - Core.PlusDMLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: PlusDM
        ' [Abbreviation]: PlusDM() "+DM"
        ' [Description]: Plus Directional Movement
        ' [TFuncParams]: HL
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, +DM

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.PlusDM(0, UBound(inRealData), high, low, days, outBegIdx1, lookback, out)

        ' After this flip, output k lines up with input row k, and the last lookback rows of the
        ' caller's data have no value.
        Array.Reverse(out)
        Return out
    End Function

    ''' <summary>
    ''' Downward counterpart of PLUS_DM: the same high and low columns and the same default of 14,
    ''' but sized with MinusDMLookback and computed by Core.MinusDM.
    ''' </summary>
    Public Shared Function MINUS_DM(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/MINUS_DM.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' The buffer length follows the same rule as in stoch, row count minus lookback, here
        ' using the final days value.
        Dim out As Double() = New Double(UBound(inRealData) - Core.MinusDMLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: MinusDM
        ' [Abbreviation]: MinusDM() "-DM"
        ' [Description]: Minus Directional Movement
        ' [TFuncParams]: HL
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, -DM

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        ' As elsewhere, the variable named lookback receives the number of values written, which
        ' fills out from index 0.
        retCode3 = Core.MinusDM(0, UBound(inRealData), high, low, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function

    ''' <summary>
    ''' Computes the plus directional indicator, which unlike PLUS_DM also needs close, so three
    ''' series are extracted and flipped together before Core.PlusDI.
    ''' </summary>
    Public Shared Function PLUS_DI(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/PLUS_DI.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Sized with PlusDILookback rather than the PLUS_DM lookback; each function sizes by the
        ' lookback of the Core routine it calls, even when the days value is the same.
        Dim out As Double() = New Double(UBound(inRealData) - Core.PlusDILookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: PlusDI
        ' [Abbreviation]: PlusDI() "+DI"
        ' [Description]: Plus Directional Indicator
        ' [TFuncParams]: HLC
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, +DI

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.PlusDI(0, UBound(inRealData), high, low, close, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function


    ''' <summary>
    ''' Downward counterpart of PLUS_DI, with the same HLC column layout, default of 14 days and
    ''' output alignment, but calling Core.MinusDI.
    ''' </summary>
    Public Shared Function MINUS_DI(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/MINUS_DI.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Uses MinusDILookback with the final days value so that the buffer exactly fits what
        ' Core.MinusDI writes.
        Dim out As Double() = New Double(UBound(inRealData) - Core.MinusDILookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: MinusDI
        ' [Abbreviation]: MinusDI() "-DI"
        ' [Description]: Minus Directional Indicator
        ' [TFuncParams]: HLC
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, -DI

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.MinusDI(0, UBound(inRealData), high, low, close, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function

    ''' <summary>
    ''' Money flow index needs volume as well as high, low and close; volume arrives as a separate
    ''' argument, goes through its own converter, and only its column 0 is read.
    ''' </summary>
    Public Shared Function MFI(ByVal Data As Object, ByVal _volume As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/MFI.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        ' Volume is flipped like the price series so that each bar's volume shares an index with
        ' its prices. It should have the same row count as Data, because the end index passed to
        ' Core comes from the price array and a different length would misalign bars after both
        ' flips.
        Dim volume As Array = TechnicalCommonMethods.VolumeDoubleData(_volume)
        Dim Dvolume As Double() = New [Double](volume.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(volume)
            Dvolume(i) = volume(i, 0)
        Next i
        Array.Reverse(Dvolume)
        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Sized from MfiLookback with the final days value; the volume series plays no part in the
        ' buffer length.
        Dim outReal As Double() = New Double(UBound(inRealData) - Core.MfiLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: MoneyFlowIndex
        ' [Abbreviation]: Mfi() "MFI"
        ' [Description]: Money Flow Index
        ' [TFuncParams]: HLCV
        ' [Parameter]: days (TimePeriod)
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, MFI

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode5 As Core.RetCode
        ' Core.Mfi takes four parallel input series, all read from index 0 to the price array's
        ' UBound.
        retCode5 = Core.Mfi(0, UBound(inRealData), high, low, close, Dvolume, days, outBegIdx1, _
                            lookback, outReal)
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Computes the directional movement index from high, low and close with the shared default of
    ''' 14 days; output alignment matches the other single-series functions.
    ''' </summary>
    Public Shared Function DirectionalMovementIndex(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/DX.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Buffer length is row count minus DxLookback(days), so output k again pairs with input
        ' row k after the final flip.
        Dim out As Double() = New Double(UBound(inRealData) - Core.DxLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: DirectionalMovementIndex
        ' [Abbreviation]: Dx() "DX"
        ' [Description]: Directional Movement Index
        ' [TFuncParams]: HLC
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, DX

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.Dx(0, UBound(inRealData), high, low, close, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function

    ''' <summary>
    ''' Commodity channel index over high, low and close; the period falls back to 14 when the
    ''' shared setting is on.
    ''' </summary>
    Public Shared Function CommodityChannelIndex(ByVal Data As Object, ByVal Period As Int32) As Object
        'http://tadoc.org/indicator/CCI.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        ' Here the caller's Period is copied into a local days instead of the parameter being
        ' overwritten, which keeps Period unchanged while days carries whichever value is in
        ' force.
        Dim days As Integer
        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = Period
        End If
        Dim outReal As Double() = New Double(UBound(inRealData) - Core.CciLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: CommodityChannelIndex
        ' [Abbreviation]: CommodityChannelIndex() "CCI"
        ' [Description]: Commodity Channel Index
        ' [TFuncParams]: HLC
        ' [Parameter]: PeriodForCCI (TimePeriod)
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, Commodity Channel Index

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.Cci(0, UBound(inRealData), high, low, close, days, outBegIdx1, lookback, outReal)
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Balance of power takes no period and never reads the defaults setting; it is the only
    ''' function here that reads four columns, with open at 0 and high, low and close at 1 to 3.
    ''' </summary>
    Public Shared Function BalanceOfPower(ByVal Data As Object) As Object
        'http://tadoc.org/indicator/BOP.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim open As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            open(i) = inRealData(i, 0)
        Next i

        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 1)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 2)
        Next i
        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 3)
        Next i
        ' All four series are flipped together so that each bar's open, high, low and close keep
        ' one shared index.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' BopLookback takes no arguments and is zero, because each value comes from a single bar's
        ' prices, so the output has one value per input row.
        Dim outReal As Double() = New Double(UBound(inRealData) - Core.BopLookback()) {}
        ' [Group]: Momentum Indicators
        ' [Function]: BalanceOfPower
        ' [Abbreviation]: BOP() "BOP"
        ' [Description]: Balance Of Power
        ' [TFuncParams]: OHLC
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, Balance Of Power

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.Bop(0, UBound(inRealData), open, high, low, close, outBegIdx1, lookback, outReal)
        Array.Reverse(outReal)
        Return outReal
    End Function


    ''' <summary>
    ''' Computes Aroon down and Aroon up from high and low and returns them merged, down first, in
    ''' the order Core.Aroon fills them.
    ''' </summary>
    Public Shared Function Aaroon(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/AROON.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Both buffers use the same lookback, so the two series have equal length and merge row
        ' for row after both are flipped back.
        Dim outAroonDown As Double() = New Double(UBound(inRealData) - Core.AroonLookback(days)) {}
        Dim outAroonUp As Double() = New Double(UBound(inRealData) - Core.AroonLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: Aroon
        ' [Abbreviation]: Aroon() "Aroon"
        ' [Description]: Aroon
        ' [TFuncParams]: HL
        ' [Parameter]: Days
        ' [Output]: AroonDown
        ' [Output]: AroonUp
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, Aroon

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        ' Core.Aroon writes AroonDown into the first output buffer and AroonUp into the second,
        ' matching the merge order below.
        retCode3 = Core.Aroon(0, UBound(inRealData), high, low, days, outBegIdx1, lookback, outAroonDown, outAroonUp)

        Array.Reverse(outAroonDown)
        Array.Reverse(outAroonUp)
        Return TechnicalIndicatorFunctions.Combine2ArraysOutput(outAroonDown, outAroonUp)
    End Function

    ''' <summary>
    ''' Single-series Aroon oscillator from high and low; it sizes with AroonOscLookback and returns
    ''' the flipped array directly rather than merging two series.
    ''' </summary>
    Public Shared Function AaroonOcillator(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/AROONOSC.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i


        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' The buffer length follows the usual rule, row count minus lookback for the final days
        ' value.
        Dim out As Double() = New Double(UBound(inRealData) - Core.AroonOscLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: AroonOscillator
        ' [Abbreviation]: AroonOsc() "Aroon Osc"
        ' [Description]: Aroon Oscillator
        ' [TFuncParams]: HL
        ' [Parameter]: Days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, AroonOsc

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.AroonOsc(0, UBound(inRealData), high, low, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function

    ''' <summary>
    ''' Absolute price oscillator over one price series: column 0 of the converted _Close argument
    ''' is taken as close, with fast and slow periods defaulting to 12 and 26.
    ''' </summary>
    Public Shared Function AbsolutePriceOcillator(ByVal _Close As Object, ByVal FastPeriod As Int32, ByVal SlowPeriod As Int32) As Object
        'http://tadoc.org/indicator/APO.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(_Close)
        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 0)
        Next i
        Array.Reverse(close)
        ' MALimit is passed to Core as the moving-average type code and is fixed at 0 whatever the
        ' settings flag says, so callers cannot choose the average type.
        Dim MALimit As Integer = 0
        If My.Settings.UseDefaultValuesforTech Then
            FastPeriod = 12
            SlowPeriod = 26
        Else
            FastPeriod = FastPeriod
            SlowPeriod = SlowPeriod
        End If
        ' The lookback depends on both periods and the MA type, so all three passed here must
        ' match what Core.Apo receives below or the buffer length will not fit the output.
        Dim outReal As Double() = New Double(UBound(inRealData) - Core.ApoLookback(FastPeriod, SlowPeriod, MALimit)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: AbsolutePriceOscillator
        ' [Abbreviation]: AbsolutePriceOcillator() "APO"
        ' [Description]: Absolute Price Oscillator
        ' [TFuncParams]: C
        ' [Parameter]: FastPeriod (TimePeriod)
        ' [Parameter]: SlowPeriod (TimePeriod)
        ' [Parameter]: MALimit (MAType)
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, Absolute Price Oscillator

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode3 As Core.RetCode
        retCode3 = Core.Apo(0, UBound(inRealData), close, FastPeriod, SlowPeriod, MALimit, outBegIdx1, lookback, _
            outReal)
        Array.Reverse(outReal)
        Return outReal
    End Function


    ''' <summary>
    ''' Average directional movement index rating from high, low and close, with days defaulting to
    ''' 14; the pipeline and output alignment match DirectionalMovementIndex.
    ''' </summary>
    Public Shared Function AverageDirectionalMovementRating(ByVal Data As Object, ByVal days As Int32) As Object
        'http://tadoc.org/indicator/ADXR.htm
        Dim inRealData As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            high(i) = inRealData(i, 0)
        Next i

        Dim low As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            low(i) = inRealData(i, 1)
        Next i

        Dim close As Double() = New [Double](inRealData.GetUpperBound(0)) {}
        For i As Integer = 0 To UBound(inRealData)
            close(i) = inRealData(i, 2)
        Next i
        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)

        If My.Settings.UseDefaultValuesforTech Then
            days = 14
        Else
            days = days
        End If
        ' Sized from AdxrLookback with the final days value, so after the flip output k pairs with
        ' input row k and the trailing lookback rows have no value.
        Dim out As Double() = New Double(UBound(inRealData) - Core.AdxrLookback(days)) {}
        ' [Group]: Momentum Indicators
        ' [Function]: AverageDirectionalMovementIndexRating
        ' [Abbreviation]: AverageDirectionalMovementRating() "ADXR"
        ' [Description]: Average Directional Movement Index Rating
        ' [TFuncParams]: HLC
        ' [Parameter]: days
        ' [Output]: Result
        ' [CustomUI]: displayFlags, TIDisplayFlags.SeparateWindow
        ' [CustomUI]: shortName, ADXR

        Dim lookback As Integer, outBegIdx1 As Integer, outNbElement1 As Integer
        Dim retCode1 As Core.RetCode
        ' The return code goes to retCode1 and the written count to lookback; out is filled from
        ' index 0 before the final reversal.
        retCode1 = Core.Adxr(0, UBound(inRealData), high, low, close, days, outBegIdx1, lookback, out)
        Array.Reverse(out)
        Return out
    End Function

End Class

' Wraps TA-Lib indicator calls so that each takes a grid of price rows and returns one result per
' row that TA-Lib can compute. Each method first turns the input into a two-dimensional Double
' array. StandardDeviation and Variance instead index their input directly. Each then copies the
' needed columns into one-dimensional arrays and reverses them. It sizes the output from the row
' count minus the indicator's lookback, calls the matching TA.* routine over the whole range, and
' reverses the output back. The shared switch My.Settings.UseDefaultValuesforTech makes each
' method ignore the caller's parameters and use fixed values.
Imports TicTacTec.TA.Library
Imports TA = TicTacTec.TA.Library.Core
Imports System.Windows.Forms
Imports NorriRia.Utilities
Partial Public Class TechnicalIndicatorFunctions
    ''' <summary>
    ''' Runs TA-Lib's abandoned-baby candlestick pattern over columns 0 to 3, read as open, high,
    ''' low and close, and returns TA-Lib's integer pattern codes rather than prices.
    ''' </summary>
    Public Shared Function AbondonedBaby(ByVal Data As Object, _penetration As Double)
        ' Rows run along dimension 0 and price fields along dimension 1, so every loop below walks
        ' dimension 0 and picks one column.
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim open(0 To ohlc.GetUpperBound(0)) As Double
        Dim i As Integer
        For i = 0 To UBound(ohlc, 1)
            open(i) = ohlc(i, 0)
        Next i
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 1)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 2)
        Next i
        Dim close() As Double
        ReDim close(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 3)
        Next i

        ' All four series are reversed together so TA-Lib reads the rows in the opposite order. If
        ' only some were reversed, each position would mix fields from different rows.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)
        Dim penetration As Double
        'We check if the user wants the default values
        If My.Settings.UseDefaultValuesforTech = True Then
            ' When the default switch is on, the caller's _penetration is discarded and 0.03 is
            ' used.
            penetration = .03
        Else
            penetration = _penetration
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        ' TA-Lib writes one value per row after the lookback. With 20 rows and a lookback of 10,
        ' UBound is 19 and the array spans 0 to 9, giving 10 entries. If the lookback equals the
        ' row count, the bound becomes -1 and the array is empty.
        Dim outReal(0 To UBound(ohlc, 1) - TA.CdlAbandonedBabyLookback(penetration)) As Integer
        Dim retCode As Core.RetCode = TA.CdlAbandonedBaby(0, UBound(ohlc, 1), open, high, low, close, penetration, outBegIdx, outNBElement, outReal)
        ' Reversing the output undoes the input reversal, so outReal(m) lines up with input row m.
        ' The last lookback rows of the input get no value.
        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Computes on-balance volume from two separate inputs. Closes come from column 0 of _Close,
    ''' and volumes come from column 0 of _volume.
    ''' </summary>
    Public Shared Function OnBalanceVolume(ByVal _Close As Object, ByVal _volume As Object)

        Dim protoHeader As Array = TechnicalCommonMethods.OHLCDoubleData(_Close)
        Dim close_raw(0 To protoHeader.GetUpperBound(0)) As Double
        Dim i As Integer
        For i = 0 To UBound(protoHeader, 1)
            close_raw(i) = protoHeader(i, 0)
        Next i
        Array.Reverse(close_raw)
        ' Volume goes through VolumeDoubleData rather than OHLCDoubleData, but column 0 is read
        ' the same way.
        Dim ohlc As Array = TechnicalCommonMethods.VolumeDoubleData(_volume)

        Dim Volume_raw(0 To ohlc.GetUpperBound(0)) As Double
        For i = 0 To UBound(ohlc, 1)
            Volume_raw(i) = ohlc(i, 0)
        Next i
        Array.Reverse(Volume_raw)

        ' The output size and the end index both come from the close rows only. The volume input
        ' therefore needs at least as many rows as the close input, or TA-Lib reads past
        ' Volume_raw.
        Dim outReal(0 To UBound(protoHeader, 1) - TA.ObvLookback()) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        Dim retCode As Core.RetCode = TA.Obv(0, UBound(protoHeader, 1), close_raw, Volume_raw, outBegIdx, outNBElement, outReal)

        ' Reversing restores the caller's row order, as in the other methods.
        Array.Reverse(outReal)
        Return outReal
    End Function


    ''' <summary>
    ''' Reads columns 1, 2 and 3 and passes them to TypPrice as high, low and close. Column 0 is not read.
    ''' </summary>
    Public Shared Function TypicalPrice(ByVal Data As Object)
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim close(0 To ohlc.GetUpperBound(0)) As Double
        Dim i As Integer
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 3)
        Next i
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 1)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 2)
        Next i
        Array.Reverse(low)
        Array.Reverse(close)
        Array.Reverse(high)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        ' TypPrice and its lookback take no parameters, so the output size depends only on the row
        ' count.
        Dim outReal(0 To UBound(ohlc, 1) - TA.TypPriceLookback()) As Double
        Dim retCode As Core.RetCode = TA.TypPrice(0, UBound(ohlc, 1), high, low, close, outBegIdx, outNBElement, outReal)
        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Averages the four price columns per row through TA-Lib. Columns 0 to 3 are passed as open,
    ''' high and low, then close, in the same layout AbondonedBaby uses.
    ''' </summary>
    Public Shared Function AvgPrice(ByVal Data As Object)

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim open(0 To ohlc.GetUpperBound(0)) As Double
        Dim i As Integer
        For i = 0 To UBound(ohlc, 1)
            open(i) = ohlc(i, 0)
        Next i
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 1)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 2)
        Next i
        Dim close() As Double
        ReDim close(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 3)
        Next i


        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        Dim outReal(0 To UBound(ohlc, 1) - TA.AvgPriceLookback()) As Double
        Dim retCode As Core.RetCode = TA.AvgPrice(0, UBound(ohlc, 1), open, high, low, close, outBegIdx, outNBElement, outReal)

        ' Output is flipped back to match input row order.
        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Computes TA-Lib's mid price over a moving window using only the high (column 1) and low
    ''' (column 2) series.
    ''' </summary>
    Public Shared Function MidpointP1(ByVal Data As Object, ByVal days As Integer)
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 1)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 2)
        Next i

        Array.Reverse(high)
        Array.Reverse(low)
        Dim timePeriod As Integer
        'We check if the user wants the default values
        If My.Settings.UseDefaultValuesforTech = True Then
            ' The default switch replaces days with a 14-row window, which also changes the
            ' lookback used to size outReal below.
            timePeriod = 14
        Else
            timePeriod = days
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        Dim outReal(0 To UBound(ohlc, 1) - TA.MidPriceLookback(timePeriod)) As Double
        Dim retCode As Core.RetCode = TA.MidPrice(0, UBound(ohlc, 1), high, low, timePeriod, outBegIdx, outNBElement, outReal)

        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Parabolic SAR with separate long and short acceleration settings. High comes from column 0
    ''' and low from column 1, unlike TypicalPrice and AvgPrice, which read them from columns 1 and
    ''' 2.
    ''' </summary>
    Public Shared Function SAREXT1(ByVal Data As Object, ByVal StartValue As Double, ByVal OffsetOnReverse As Double, ByVal AccelerationInitLong As Double, ByVal AccelerationLong As Double, ByVal AccelerationMaxLong As Double, ByVal AccelerationInitShort As Double, ByVal AccelerationShort As Double, ByVal AccelerationMaxShort As Double)

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 0)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 1)
        Next i

        Array.Reverse(high)
        Array.Reverse(low)
        ' With defaults on, all eight caller values are replaced at once. No mix of caller and
        ' default values is possible.
        If My.Settings.UseDefaultValuesforTech = True Then
            StartValue = 0.0
            OffsetOnReverse = 0.0
            AccelerationInitLong = 0.0
            AccelerationLong = 0.2
            AccelerationMaxLong = 0.2
            AccelerationInitShort = 0.2
            AccelerationShort = 0.2
            AccelerationMaxShort = 0.2
        Else
            StartValue = StartValue
            OffsetOnReverse = OffsetOnReverse
            AccelerationInitLong = AccelerationInitLong
            AccelerationLong = AccelerationLong
            AccelerationMaxLong = AccelerationMaxLong
            AccelerationInitShort = AccelerationInitShort
            AccelerationShort = AccelerationShort
            AccelerationMaxShort = AccelerationMaxShort
        End If
        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        ' The lookback is computed from the same eight values that are passed to SarExt, so the
        ' buffer matches what TA-Lib writes.
        Dim outReal(0 To UBound(ohlc, 1) - TA.SarExtLookback(StartValue, OffsetOnReverse, AccelerationInitLong, AccelerationLong, AccelerationMaxLong, AccelerationInitShort, AccelerationShort, AccelerationMaxShort)) As Double
        Dim retCode As Core.RetCode = TA.SarExt(0, UBound(ohlc, 1), high, low, StartValue, OffsetOnReverse, AccelerationInitLong, AccelerationLong, AccelerationMaxLong, AccelerationInitShort, AccelerationShort, AccelerationMaxShort, outBegIdx, outNBElement, outReal)

        ' Flipping the result back aligns it with the caller's rows.
        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Standard parabolic SAR over high (column 0) and low (column 1).
    ''' </summary>
    Public Shared Function SAR1(ByVal Data As Object, ByVal Acceleration As Double, ByVal Maximum As Double)

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 0)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 1)
        Next i

        Array.Reverse(high)
        Array.Reverse(low)
        ' Defaults set both acceleration and maximum to 0.2.
        If My.Settings.UseDefaultValuesforTech = True Then
            Acceleration = 0.2
            Maximum = 0.2
        Else
            Acceleration = Acceleration
            Maximum = Maximum
        End If
        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        ' The lookback takes the same two values as the Sar call, so the buffer size stays
        ' consistent when the parameters change.
        Dim outReal(0 To UBound(ohlc, 1) - TA.SarLookback(Acceleration, Maximum)) As Double
        Dim retCode As Core.RetCode = TA.Sar(0, UBound(ohlc, 1), high, low, Acceleration, Maximum, outBegIdx, outNBElement, outReal)

        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Fast stochastic over high, low and close read from columns 0, 1 and 2. It returns the K and
    ''' D lines together.
    ''' </summary>
    Public Shared Function stochfast(ByVal Data As Object, ByVal FastKPeriod As Integer, ByVal FastDPeriod As Integer, ByVal FastDMAType As Integer)

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 0)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 1)
        Next i
        Dim close() As Double
        ReDim close(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 2)
        Next i

        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        ' Defaults replace all three parameters together. FastDMAType is an Integer here and is
        ' handed to TA-Lib as its moving-average type.
        If My.Settings.UseDefaultValuesforTech = True Then
            FastKPeriod = 5
            FastDPeriod = 3
            FastDMAType = 0
        Else
            FastKPeriod = FastKPeriod
            FastDPeriod = FastDPeriod
            FastDMAType = FastDMAType
        End If
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' Both output arrays use the same lookback, because StochF writes K and D over the same
        ' index range.
        Dim outFastK(0 To UBound(ohlc, 1) - TA.StochFLookback(FastKPeriod, FastDPeriod, FastDMAType)) As Double
        Dim outFastD(0 To UBound(ohlc, 1) - TA.StochFLookback(FastKPeriod, FastDPeriod, FastDMAType)) As Double
        Dim retCode As Core.RetCode = TA.StochF(0, UBound(ohlc, 1), high, low, close, FastKPeriod, FastDPeriod, FastDMAType, outBegIdx, outNBElement, outFastK, outFastD)

        Array.Reverse(outFastK)
        Array.Reverse(outFastD)
        ' Both lines are reversed before Combine2ArraysOutput, so they stay aligned with each
        ' other and with the input rows.
        Return Combine2ArraysOutput(outFastK, outFastD)
    End Function
    ''' <summary>
    ''' Rolling standard deviation of column 0. The input is used as it arrives rather than through
    ''' OHLCDoubleData, so it must already be a two-dimensional array of values convertible to
    ''' Double.
    ''' </summary>
    Public Shared Function StandardDeviation(ByVal data As Object, ByVal days As Integer, ByVal NbDev As Integer)
        Dim ohlc As Object = data
        Dim asset_data As Double()
        ' GetUpperBound and the (i, 0) indexing are resolved at run time on the Object, so a
        ' one-dimensional input fails here.
        ReDim asset_data(0 To ohlc.GetUpperBound(0))

        For i As Integer = 0 To UBound(ohlc, 1)
            asset_data(i) = ohlc(i, 0)
        Next i

        Array.Reverse(asset_data)
        Dim timePeriod As Integer

        ' Defaults set a five-row window. The next check independently forces NbDev to 1, and both
        ' use the same switch, so they always change together.
        If My.Settings.UseDefaultValuesforTech = True Then
            timePeriod = 5
        Else
            timePeriod = days
        End If

        If My.Settings.UseDefaultValuesforTech = True Then
            NbDev = 1
        Else
            NbDev = NbDev
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' The lookback depends on timePeriod. NbDev is passed as well, so the buffer matches the
        ' values given to StdDev.
        Dim StdDev(0 To UBound(ohlc, 1) - TA.StdDevLookback(timePeriod, NbDev)) As Double
        Dim retCode As Core.RetCode = TA.StdDev(0, UBound(ohlc, 1), asset_data, timePeriod, NbDev, outBegIdx, outNBElement, StdDev)

        Array.Reverse(StdDev)

        Return StdDev
    End Function

    ''' <summary>
    ''' Same flow as StandardDeviation, but it calls TA-Lib's Variance on column 0 with the same
    ''' default window and NbDev.
    ''' </summary>
    Public Shared Function Variance(ByVal data As Object, ByVal days As Integer, ByVal NbDev As Integer)
        Dim ohlc As Object = data
        Dim asset_data As Double()
        ReDim asset_data(0 To ohlc.GetUpperBound(0))

        For i As Integer = 0 To UBound(ohlc, 1)
            asset_data(i) = ohlc(i, 0)
        Next i

        Array.Reverse(asset_data)
        Dim timePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            timePeriod = 5
        Else
            timePeriod = days
        End If

        If My.Settings.UseDefaultValuesforTech = True Then
            NbDev = 1
        Else
            NbDev = NbDev
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        ' The buffer is sized with the same timePeriod and NbDev that go to TA.Variance.
        Dim VarianceV(0 To UBound(ohlc, 1) - TA.VarianceLookback(timePeriod, NbDev)) As Double
        Dim retCode As Core.RetCode = TA.Variance(0, UBound(ohlc, 1), asset_data, timePeriod, NbDev, outBegIdx, outNBElement, VarianceV)

        Array.Reverse(VarianceV)

        Return VarianceV
    End Function


    ''' <summary>
    ''' Williams %R over high, low and close read from columns 0, 1 and 2, using a window of days
    ''' rows or 14 by default.
    ''' </summary>
    Public Shared Function WillR(ByVal Data As Object, ByVal days As Integer)
        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 0)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 1)
        Next i
        Dim close() As Double
        ReDim close(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 2)
        Next i

        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        Dim timePeriod As Integer
        'We check if the user wants the default values
        If My.Settings.UseDefaultValuesforTech = True Then
            timePeriod = 14
        Else
            timePeriod = days
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        Dim outReal(0 To UBound(ohlc, 1) - TA.WillRLookback(timePeriod)) As Double
        Dim retCode As Core.RetCode = TA.WillR(0, UBound(ohlc, 1), high, low, close, timePeriod, outBegIdx, outNBElement, outReal)
        ' This is the one method here that checks TA-Lib's return code. Any non-success result
        ' throws with the code's name, so callers never receive a partly filled array.
        If retCode <> Core.RetCode.Success Then
            Throw New InvalidOperationException(retCode.ToString())
        End If

        ' The output is only reversed after the call succeeds.
        Array.Reverse(outReal)
        Return outReal
    End Function
    ''' <summary>
    ''' Ultimate oscillator over high, low and close from columns 0, 1 and 2, with three window
    ''' lengths.
    ''' </summary>
    Public Shared Function UltimateOscillator(ByVal Data As Object, ByVal timePeriod As Integer, ByVal timePeriod1 As Integer, ByVal timePeriod2 As Integer)

        Dim ohlc As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        Dim i As Integer
        Dim high() As Double
        ReDim high(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            high(i) = ohlc(i, 0)
        Next i
        Dim low() As Double
        ReDim low(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            low(i) = ohlc(i, 1)
        Next i
        Dim close() As Double
        ReDim close(0 To ohlc.GetUpperBound(0))
        For i = 0 To UBound(ohlc, 1)
            close(i) = ohlc(i, 2)
        Next i

        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        'We check if the user wants the default values
        If My.Settings.UseDefaultValuesforTech = True Then
            ' Defaults use 7, 14 and 28 rows for the three windows.
            timePeriod = 7
            timePeriod1 = 14
            timePeriod2 = 28
        Else
            timePeriod = timePeriod
            timePeriod1 = timePeriod1
            timePeriod2 = timePeriod2
        End If

        Dim outBegIdx As Integer
        Dim outNBElement As Integer

        ' The lookback comes from all three periods, and the buffer is sized for the full range.
        Dim outReal(0 To UBound(ohlc, 1) - TA.UltOscLookback(timePeriod, timePeriod1, timePeriod2)) As Double
        Dim retCode As Core.RetCode = TA.UltOsc(0, UBound(ohlc, 1), high, low, close, timePeriod, timePeriod1, timePeriod2, outBegIdx, outNBElement, outReal)

        ' Reversal aligns the result with input row order.
        Array.Reverse(outReal)
        Return outReal
    End Function

End Class

' Computes technical indicators through the TA-Lib library. The indicator functions that take an
' Object series work in the same way. They flatten the series through
' TechnicalCommonMethods.AnySeriesDoubleData and keep its first column. They reverse that column,
' run the library over the whole range, then reverse every output array so it lines up with the
' caller's rows again. Those functions read the shared My.Settings.UseDefaultValuesforTech flag,
' which replaces the caller's parameters with fixed defaults. The Streaming functions instead take
' plain Double arrays in the order the library reads them and do no reversing. They compare the
' series length with the library's lookback and return Nothing when not even one output value can
' be produced.
Imports System.Linq
Imports TicTacTec.TA.Library
Imports NorriRia.Providers
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports NorriRia.Functions
Imports NorriRia.Common
Imports NorriRia.Queue

Partial Public Class TechnicalIndicatorFunctions


    ''' <summary>
    ''' Returns the upper, middle and lower Bollinger bands combined through Combine3ArraysOutput.
    ''' After the two reversals, output index i belongs to the caller's row i. The final rows of the
    ''' caller's series, as many as the lookback, get no band value.
    ''' </summary>
    Public Shared Function BBANDS1(ByVal Data As Object, ByVal Days As Integer, ByVal NbDevUp As Integer, ByVal NbDevDown As Integer, ByVal MAType As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        ' NewData gets one element per row of the flattened series, and only column 0 is copied
        ' into it, so any further columns are ignored.
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        ' Reversing hands the library the series in the opposite order from the caller's, so the
        ' library's windows run from the caller's last row toward its first.
        Array.Reverse(NewData)
        Dim nDays As Integer
        Dim UpperBand() As Double
        Dim MiddleBand() As Double
        Dim LowerBand() As Double
        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        ' When the shared setting is on, every argument is overwritten: a 5-period band, 2
        ' deviations each side and MA type 0, the library's simple average. The caller's values
        ' then have no effect.
        If My.Settings.UseDefaultValuesforTech Then

            nDays = 5
            NbDevUp = 2
            NbDevDown = 2
            MAType = 0
        Else
            nDays = Days
            NbDevUp = NbDevUp
            NbDevDown = NbDevDown
            MAType = MAType
        End If

        ' Each band holds N minus lookback values. For example, 30 rows with a lookback of 4 give
        ' upper bound 29 - 4 = 25, which is 26 elements, the count the library writes for the full
        ' range.
        ReDim UpperBand(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.BbandsLookback(nDays, NbDevUp, NbDevDown, MAType))
        ReDim MiddleBand(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.BbandsLookback(nDays, NbDevUp, NbDevDown, MAType))
        ReDim LowerBand(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.BbandsLookback(nDays, NbDevUp, NbDevDown, MAType))

        ' The library writes its first result at index 0 of each output array, and that result
        ' belongs to the input position equal to the lookback.
        Retcode = TicTacTec.TA.Library.Core.Bbands(0, UBound(DoubleData, 1), NewData, nDays, NbDevUp, NbDevDown, MAType, OutBegIdx, OutBegIdx, UpperBand, MiddleBand, LowerBand)
        ' Reversing each band restores the caller's order, so the value computed last, from the
        ' caller's first row, moves to index 0.
        Array.Reverse(UpperBand)
        Array.Reverse(MiddleBand)
        Array.Reverse(LowerBand)

        Return Combine3ArraysOutput(UpperBand, MiddleBand, LowerBand)
    End Function

    ''' <summary>
    ''' Computes a TRIX series with the same flatten, reverse, compute and reverse flow, and returns
    ''' the single array directly rather than through a combine helper. The default period when the
    ''' setting is on is 30.
    ''' </summary>
    Public Shared Function TRIX(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)
        Dim nDays As Integer
        Dim trixValues() As Double
        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then

            nDays = 30
        Else
            nDays = Days
        End If
        ' TRIX chains several averages, so its lookback grows with the period, and a short series
        ' leaves few output values.
        ReDim trixValues(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.TrixLookback(nDays))
        Retcode = TicTacTec.TA.Library.Core.Trix(0, UBound(DoubleData, 1), NewData, nDays, OutBegIdx, OutBegIdx, trixValues)
        Array.Reverse(trixValues)
        Return trixValues
    End Function

    ''' <summary>
    ''' Computes a stochastic RSI. The library takes the RSI over nDays, then applies a stochastic
    ''' to those RSI values to give Fast %K and Fast %D. Both arrays are reversed back to the
    ''' caller's order and combined through Combine2ArraysOutput.
    ''' </summary>
    Public Shared Function stochrsi(ByVal Data As Object, ByVal Days As Integer, ByVal FastKPeriod As Integer, ByVal FastDPeriod As Integer, ByVal FastDMAType As Integer) As Object

        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        Dim nDays As Integer
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)

        Dim FastK() As Double
        Dim FastD() As Double
        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        ' The defaults are a 14-period RSI, a 15-period Fast %K, a 3-period Fast %D and MA type 0.
        ' They replace whatever the caller passed.
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 14
            FastKPeriod = 15
            FastDPeriod = 3
            FastDMAType = 0
        Else
            nDays = Days
            FastKPeriod = FastKPeriod
            FastDPeriod = FastDPeriod
            FastDMAType = FastDMAType
        End If
        ' Both outputs are sized from the same lookback, so they have equal length and matching
        ' indexes.
        ReDim FastK(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.StochRsiLookback(nDays, FastKPeriod, FastDPeriod, FastDMAType))
        ReDim FastD(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.StochRsiLookback(nDays, FastKPeriod, FastDPeriod, FastDMAType))

        Retcode = TicTacTec.TA.Library.Core.StochRsi(0, UBound(DoubleData, 1), NewData, nDays, FastKPeriod, FastDPeriod, FastDMAType, OutBegIdx, OutBegIdx, FastK, FastD)
        Array.Reverse(FastK)
        Array.Reverse(FastD)
        Return Combine2ArraysOutput(FastK, FastD)

    End Function

    ''' <summary>
    ''' Unlike the other wrappers, RSI copies a plain Double() directly instead of passing it
    ''' through AnySeriesDoubleData. Any other object is flattened and its first column is taken.
    ''' Data is typed Object, so GetUpperBound and UBound are resolved at run time on whatever
    ''' object was passed.
    ''' </summary>
    Public Shared Function RSI(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Dailydatacopy(Data.GetUpperBound(0)) As Double
        Dim dailydatacopyreverse() As Double

        If TypeOf (Data) Is Double() Then
            ' Array.Copy moves Data.Length values in their existing order. The reversal below then
            ' treats a Double() exactly like a flattened series.
            Array.Copy(Data, Dailydatacopy, Data.Length)
        Else
            Dim doubledata As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
            For i = 0 To UBound(doubledata, 1)
                Dailydatacopy(i) = doubledata(i, 0)
            Next
        End If

        Array.Reverse(Dailydatacopy)
        Dim nDays As Integer

        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 14
        Else
            nDays = Days
        End If
        ' This bound uses Data's upper bound, which equals the copy's, so the output holds N minus
        ' RsiLookback(nDays) values.
        ReDim dailydatacopyreverse(UBound(Data, 1) - TicTacTec.TA.Library.Core.RsiLookback(nDays))


        Retcode = TicTacTec.TA.Library.Core.Rsi(0, UBound(Data, 1), Dailydatacopy, nDays, OutBegIdx, OutBegIdx, dailydatacopyreverse)
        Array.Reverse(dailydatacopyreverse)
        Return dailydatacopyreverse
    End Function

    ''' <summary>
    ''' The caller's array goes straight to the library, so the outputs come back in the library's
    ''' order, with index 0 as the first bar that can be computed. The component argument picks one
    ''' of the three arrays and is matched case-insensitively. Any other text returns the MACD line.
    ''' </summary>
    Public Shared Function StreamingMACD(dataSeries As Double(), fastPeriod As Integer, slowPeriod As Integer, signalPeriod As Integer, component As String) As Double()
        ' This quick exit runs before the library is called. The lookback test below is the check
        ' that guarantees each output array gets at least one element.
        If dataSeries.Length < slowPeriod + signalPeriod Then
            Return Nothing
        End If
        Dim lookback = TicTacTec.TA.Library.Core.MacdLookback(fastPeriod, slowPeriod, signalPeriod)
        ' When the lookback is below the length, each array gets Length minus lookback elements.
        ' For example, 40 points with a lookback of 33 give upper bound 6, which is 7 values.
        If lookback >= dataSeries.Length Then
            Return Nothing
        End If
        Dim outMacd(dataSeries.Length - 1 - lookback) As Double
        Dim outMacdSignal(dataSeries.Length - 1 - lookback) As Double
        Dim outMacdHist(dataSeries.Length - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Macd(0, dataSeries.Length - 1, dataSeries, fastPeriod, slowPeriod, signalPeriod, outBegIdx, outNBElement, outMacd, outMacdSignal, outMacdHist)
        Select Case component.ToLower
            Case "macd"
                Return outMacd
            Case "signal"
                Return outMacdSignal
            Case "histogram"
                Return outMacdHist
            Case Else
                Return outMacd
        End Select
    End Function

    ''' <summary>
    ''' The band's moving average is always the simple average. devUp and devDown are Double, so
    ''' fractional deviations pass through to the library. An unrecognised component returns the
    ''' middle band.
    ''' </summary>
    Public Shared Function StreamingBBands(dataSeries As Double(), period As Integer, devUp As Double, devDown As Double, component As String) As Double()
        If dataSeries.Length < period Then
            Return Nothing
        End If
        Dim lookback = TicTacTec.TA.Library.Core.BbandsLookback(period, devUp, devDown, TicTacTec.TA.Library.Core.MAType.Sma)
        If lookback >= dataSeries.Length Then
            Return Nothing
        End If
        Dim outBandUp(dataSeries.Length - 1 - lookback) As Double
        Dim outBandMid(dataSeries.Length - 1 - lookback) As Double
        Dim outBandDown(dataSeries.Length - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Bbands(0, dataSeries.Length - 1, dataSeries, period, devUp, devDown, TicTacTec.TA.Library.Core.MAType.Sma, outBegIdx, outNBElement, outBandUp, outBandMid, outBandDown)
        Select Case component.ToLower
            Case "upper"
                Return outBandUp
            Case "middle"
                Return outBandMid
            Case "lower"
                Return outBandDown
            Case Else
                Return outBandMid
        End Select
    End Function

    ''' <summary>
    ''' The processed range comes from highSeries alone, and lowSeries and closeSeries are read over
    ''' that same index range. ATR uses the previous bar's close, so at least period + 1 bars are
    ''' required before the lookback is checked.
    ''' </summary>
    Public Shared Function StreamingATR(highSeries As Double(), lowSeries As Double(), closeSeries As Double(), period As Integer) As Double()
        If highSeries.Length < period + 1 Then
            Return Nothing
        End If
        Dim lookback = TicTacTec.TA.Library.Core.AtrLookback(period)
        If lookback >= highSeries.Length Then
            Return Nothing
        End If
        Dim outAtr(highSeries.Length - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Atr(0, highSeries.Length - 1, highSeries, lowSeries, closeSeries, period, outBegIdx, outNBElement, outAtr)
        Return outAtr
    End Function

    ''' <summary>
    ''' The only length test here is against the lookback. Both slowing averages are fixed to the
    ''' simple type, and an unrecognised component returns %K.
    ''' </summary>
    Public Shared Function StreamingStoch(highSeries As Double(), lowSeries As Double(), closeSeries As Double(), fastKPeriod As Integer, slowKPeriod As Integer, slowDPeriod As Integer, component As String) As Double()
        Dim lookback = TicTacTec.TA.Library.Core.StochLookback(fastKPeriod, slowKPeriod, TicTacTec.TA.Library.Core.MAType.Sma, slowDPeriod, TicTacTec.TA.Library.Core.MAType.Sma)
        If lookback >= highSeries.Length Then
            Return Nothing
        End If
        Dim outK(highSeries.Length - 1 - lookback) As Double
        Dim outD(highSeries.Length - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Stoch(0, highSeries.Length - 1, highSeries, lowSeries, closeSeries, fastKPeriod, slowKPeriod, TicTacTec.TA.Library.Core.MAType.Sma, slowDPeriod, TicTacTec.TA.Library.Core.MAType.Sma, outBegIdx, outNBElement, outK, outD)
        Select Case component.ToLower
            Case "k"
                Return outK
            Case "d"
                Return outD
            Case Else
                Return outK
        End Select
    End Function

    ''' <summary>
    ''' As with ATR and Stoch, the processed length comes from highSeries, and the other two series
    ''' are read over the same indexes.
    ''' </summary>
    Public Shared Function StreamingADX(highSeries As Double(), lowSeries As Double(), closeSeries As Double(), period As Integer) As Double()
        Dim lookback = TicTacTec.TA.Library.Core.AdxLookback(period)
        If lookback >= highSeries.Length Then
            Return Nothing
        End If
        Dim outAdx(highSeries.Length - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Adx(0, highSeries.Length - 1, highSeries, lowSeries, closeSeries, period, outBegIdx, outNBElement, outAdx)
        Return outAdx
    End Function

    Public Shared Function StreamingOBV(closeSeries As Double(), volumeSeries As Double()) As Double()
        'priceSeries, volume
        If closeSeries.Length < 2 OrElse volumeSeries.Length < 2 Then
            Return Nothing
        End If
        ' The shorter of the two series sets the processed range, so the library only reads
        ' indexes that exist in both arrays.
        Dim dataLookback = Math.Min(closeSeries.Length, volumeSeries.Length)
        Dim lookback = TicTacTec.TA.Library.Core.ObvLookback()
        ' ObvLookback takes no period, so this test depends only on how long the shorter series
        ' is.
        If lookback >= dataLookback Then
            Return Nothing
        End If
        Dim outObv(dataLookback - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Obv(0, dataLookback - 1, closeSeries, volumeSeries, outBegIdx, outNBElement, outObv)
        Return outObv
    End Function

    Public Shared Function StreamingMFI(highSeries As Double(), lowSeries As Double(), closeSeries As Double(), volumeSeries As Double(), period As Integer) As Double()
        ' The shortest of the four series sets the range, so series of different lengths are used
        ' only up to that common length, starting at index 0.
        Dim dataLookback = Math.Min(Math.Min(highSeries.Length, lowSeries.Length), Math.Min(closeSeries.Length, volumeSeries.Length))
        Dim lookback = TicTacTec.TA.Library.Core.MfiLookback(period)
        If lookback >= dataLookback Then
            Return Nothing
        End If
        Dim outMfi(dataLookback - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Mfi(0, dataLookback - 1, highSeries, lowSeries, closeSeries, volumeSeries, period, outBegIdx, outNBElement, outMfi)
        Return outMfi
    End Function

    Public Shared Function StreamingAD(highSeries As Double(), lowSeries As Double(), closeSeries As Double(), volumeSeries As Double()) As Double()
        ' Accumulation/distribution has no period, and its range is limited to the shortest of the
        ' four series in the same way as MFI.
        Dim dataLookback = Math.Min(Math.Min(highSeries.Length, lowSeries.Length), Math.Min(closeSeries.Length, volumeSeries.Length))
        Dim lookback = TicTacTec.TA.Library.Core.AdLookback()
        If lookback >= dataLookback Then
            Return Nothing
        End If
        Dim outAd(dataLookback - 1 - lookback) As Double
        Dim outBegIdx As Integer
        Dim outNBElement As Integer
        TicTacTec.TA.Library.Core.Ad(0, dataLookback - 1, highSeries, lowSeries, closeSeries, volumeSeries, outBegIdx, outNBElement, outAd)
        Return outAd
    End Function


    ''' <summary>
    ''' Returns a rate of change as a ratio scaled to 100. Because of the reversals, output index i
    ''' compares the caller's row i with row i + nDays. With nDays = 10, row 0 = 110 and row 10 =
    ''' 100, output 0 is 110 / 100 * 100 = 110.
    ''' </summary>
    Public Shared Function RateOfChanger100(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        Dim nDays As Integer
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)

        Dim RocR100() As Double

        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 10
        Else
            nDays = Days
        End If

        ' The output gets N minus RocR100Lookback(nDays) elements, so the last nDays rows of the
        ' caller's series have no value.
        ReDim RocR100(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.RocR100Lookback(nDays))

        Retcode = TicTacTec.TA.Library.Core.RocR100(0, UBound(DoubleData, 1), NewData, nDays, OutBegIdx, OutBegIdx, RocR100)
        Array.Reverse(RocR100)
        Return RocR100
    End Function
    ''' <summary>
    ''' Returns the rate of change as a fraction: (row i - row i+nDays) / row i+nDays. The same 110
    ''' and 100 give 0.1.
    ''' </summary>
    Public Shared Function RateOfChangep(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        Dim nDays As Integer
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)

        Dim RocP() As Double

        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 10
        Else
            nDays = Days
        End If
        ReDim RocP(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.RocPLookback(nDays))

        Retcode = TicTacTec.TA.Library.Core.RocP(0, UBound(DoubleData, 1), NewData, nDays, OutBegIdx, OutBegIdx, RocP)
        Array.Reverse(RocP)
        Return RocP
    End Function
    ''' <summary>
    ''' Returns the rate of change as a percentage. The same 110 and 100 give 10, and the default
    ''' period when the setting is on is 10.
    ''' </summary>
    Public Shared Function RateOfChange(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        Dim nDays As Integer
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)
        Dim Roc() As Double

        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 10
        Else
            nDays = Days
        End If
        ReDim Roc(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.RocLookback(nDays))

        Retcode = TicTacTec.TA.Library.Core.Roc(0, UBound(DoubleData, 1), NewData, nDays, OutBegIdx, OutBegIdx, Roc)
        Array.Reverse(Roc)
        Return Roc
    End Function
    ''' <summary>
    ''' Computes a percentage price oscillator: the gap between a fast and a slow moving average,
    ''' relative to the slow one. When the setting is on, the defaults are 12 and 26 with MA type 0,
    ''' the simple average.
    ''' </summary>
    Public Shared Function PPO(ByVal Data As Object, ByVal FastPeriod As Integer, ByVal SlowPeriod As Integer, ByVal MAType As Integer) As Object
        Dim DoubleData As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim NewData(DoubleData.GetUpperBound(0)) As Double
        For i = 0 To UBound(DoubleData, 1)
            NewData(i) = DoubleData(i, 0)
        Next
        Array.Reverse(NewData)
        Dim ppoValues() As Double

        Dim OutBegIdx As Integer
        Dim Retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            FastPeriod = 12
            SlowPeriod = 26
            MAType = 0
        Else
            FastPeriod = FastPeriod
            SlowPeriod = SlowPeriod
            MAType = MAType
        End If
        ReDim ppoValues(UBound(DoubleData, 1) - TicTacTec.TA.Library.Core.PpoLookback(FastPeriod, SlowPeriod, MAType))
        Retcode = TicTacTec.TA.Library.Core.Ppo(0, UBound(DoubleData, 1), NewData, FastPeriod, SlowPeriod, MAType, OutBegIdx, OutBegIdx, ppoValues)
        Array.Reverse(ppoValues)
        Return ppoValues
    End Function
    ''' <summary>
    ''' Returns momentum as a plain difference, row i - row i+nDays, in the caller's order. The same
    ''' 110 and 100 give 10.
    ''' </summary>
    Public Shared Function Momemtum(ByVal data As Object, ByVal days As Integer) As Object
        Dim doubledata As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)

        Dim newData(doubledata.GetUpperBound(0)) As Double

        Dim nDays As Integer

        For i = 0 To UBound(doubledata, 1)
            newData(i) = doubledata(i, 0)
        Next
        Array.Reverse(newData)

        Dim mom() As Double

        Dim outBegIdx As Integer
        Dim retcode As TicTacTec.TA.Library.Core.RetCode
        If My.Settings.UseDefaultValuesforTech Then
            nDays = 10
        Else
            nDays = days
        End If
        ReDim mom(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MomLookback(nDays))

        retcode = TicTacTec.TA.Library.Core.Mom(0, UBound(doubledata, 1), newData, nDays, outBegIdx, outBegIdx, mom)

        Array.Reverse(mom)

        Return mom
    End Function
    ''' <summary>
    ''' Computes MACD with the library's fixed fast and slow periods. Here nDays is only the signal
    ''' period, 9 by default. The MACD, signal and histogram arrays are reversed together and
    ''' combined through Combine3ArraysOutput.
    ''' </summary>
    Public Shared Function MACDfix(ByVal data As Object, ByVal days As Integer) As Object

        Dim doubledata As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)
        Dim newData(doubledata.GetUpperBound(0)) As Double

        Dim nDays As Integer

        For i = 0 To UBound(doubledata, 1)
            newData(i) = doubledata(i, 0)
        Next
        Array.Reverse(newData)

        Dim macd() As Double
        Dim macdsignal() As Double
        Dim macdhist() As Double
        Dim outBegIdx As Integer
        Dim retcode As TicTacTec.TA.Library.Core.RetCode

        If My.Settings.UseDefaultValuesforTech Then
            nDays = 9
        Else
            nDays = days
        End If

        ' All three arrays share one lookback, so after the reversals they align index for index
        ' with the caller's rows.
        ReDim macd(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(nDays))
        ReDim macdsignal(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(nDays))
        ReDim macdhist(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdFixLookback(nDays))
        retcode = TicTacTec.TA.Library.Core.MacdFix(0, UBound(doubledata, 1), newData, nDays, outBegIdx, outBegIdx, macd, macdsignal, macdhist)

        Array.Reverse(macd)
        Array.Reverse(macdsignal)
        Array.Reverse(macdhist)

        Return Combine3ArraysOutput(macd, macdsignal, macdhist)
    End Function
    ''' <summary>
    ''' Computes MACD where each of the three averages has its own period and MA type. When the
    ''' setting is on, the defaults are 12, 26 and 9, all with type 0.
    ''' </summary>
    Public Shared Function MACDext(ByVal data As Object, ByVal FastPeriod As Integer, ByVal FastPeriodMAType As Integer, ByVal SlowPeriod As Integer, ByVal SlowPeriodMAType As Integer, ByVal SignalPeriod As Integer, ByVal SignalPeriodMAType As Integer) As Object

        Dim doubledata As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)
        Dim newData(doubledata.GetUpperBound(0)) As Double
        For i = 0 To UBound(doubledata, 1)
            newData(i) = doubledata(i, 0)
        Next
        Array.Reverse(newData)

        Dim macd() As Double
        Dim macdsignal() As Double
        Dim macdhist() As Double
        Dim outBegIdx As Integer
        Dim retcode As TicTacTec.TA.Library.Core.RetCode

        If My.Settings.UseDefaultValuesforTech Then
            FastPeriod = 12
            FastPeriodMAType = 0
            SlowPeriod = 26
            SlowPeriodMAType = 0
            SignalPeriod = 9
            SignalPeriodMAType = 0
        Else
            FastPeriod = FastPeriod
            FastPeriodMAType = FastPeriodMAType
            SlowPeriod = SlowPeriod
            SlowPeriodMAType = SlowPeriodMAType
            SignalPeriod = SignalPeriod
            SignalPeriodMAType = SignalPeriodMAType

        End If

        ' The lookback depends on all six parameters, and the same value sizes all three arrays.
        ' Changing a period or MA type therefore changes how many values every output holds.
        ReDim macd(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(FastPeriod, FastPeriodMAType, SlowPeriod, SlowPeriodMAType, SignalPeriod, SignalPeriodMAType))
        ReDim macdsignal(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(FastPeriod, FastPeriodMAType, SlowPeriod, SlowPeriodMAType, SignalPeriod, SignalPeriodMAType))
        ReDim macdhist(UBound(doubledata, 1) - TicTacTec.TA.Library.Core.MacdExtLookback(FastPeriod, FastPeriodMAType, SlowPeriod, SlowPeriodMAType, SignalPeriod, SignalPeriodMAType))
        retcode = TicTacTec.TA.Library.Core.MacdExt(0, UBound(doubledata, 1), newData, FastPeriod, FastPeriodMAType, SlowPeriod, SlowPeriodMAType, SignalPeriod, SignalPeriodMAType, outBegIdx, outBegIdx, macd, macdsignal, macdhist)


        ' Reversing the three arrays in the same way keeps each signal and histogram value next to
        ' the MACD value from the same row.
        Array.Reverse(macd)
        Array.Reverse(macdsignal)
        Array.Reverse(macdhist)
        Return Combine3ArraysOutput(macd, macdsignal, macdhist)
    End Function

End Class

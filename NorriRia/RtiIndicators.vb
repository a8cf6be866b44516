Imports TicTacTec.TA.Library

''' <summary>
''' Pure computation layer for the RTI chart indicator overlays.
'''
''' The chart's indicator configuration uses user-facing identifiers
''' (<c>macd</c>, <c>bbands</c>, <c>stoch</c>, ...). Each indicator is
''' computed in managed code over materialized bars, calling the TA-Lib core
''' functions directly.
'''
''' Conventions (matching TA-Lib / classic charting):
'''   * Inputs are oldest-first and exactly bar-aligned.
'''   * Output has the SAME length as input; observations without enough
'''     history hold NaN so the array never shifts the price series.
''' </summary>
Public Module RtiIndicators

    Public Const MacdFast As Integer = 12
    Public Const MacdSlow As Integer = 26
    Public Const MacdSignal As Integer = 9
    Public Const StochSlowK As Integer = 3
    Public Const StochSlowD As Integer = 3
    Public Const BollingerDeviations As Double = 2.0

    ''' <summary>
    ''' Minimum number of bars an indicator consumes before emitting a
    ''' value.
    ''' </summary>
    Public Function BarsRequired(ByVal kind As String, ByVal period As Integer) As Integer
        Select Case kind
            Case "sma", "ema" : Return period
            Case "rsi" : Return period + 1
            ' Ignores period, matching Compute's use of the fixed MACD constants: 26 + 9 - 1 = 34.
            Case "macd" : Return MacdSlow + MacdSignal - 1
            Case "bbands" : Return period
            Case "atr" : Return period + 1
            ' Example: period 14 gives 14 + 3 + 3 - 2 = 18 bars.
            Case "stoch" : Return period + StochSlowK + StochSlowD - 2
            Case "adx" : Return 2 * period
            Case "obv", "ad" : Return 2
            Case "mfi" : Return period + 1
            Case "vwap" : Return 1
        End Select
        ' An unknown kind returns 1 here, while Compute throws for the same kind.
        Return 1
    End Function

    ''' <summary>
    ''' Extract a named numeric field (OPEN/HIGH/LOW/CLOSE/VOLUME/VWAP) from
    ''' a bar array, oldest-first. Unknown fields fall back to close so
    ''' callers never receive an empty array.
    ''' </summary>
    Public Function Field(ByVal bars() As RtiBar, ByVal name As String) As Double()
        ' name must not be Nothing. "CLOSE" and any unrecognised name both reach Case Else and
        ' return closes.
        Select Case name.ToUpperInvariant()
            Case "OPEN" : Return bars.Select(Function(b) b.Open).ToArray()
            Case "HIGH" : Return bars.Select(Function(b) b.High).ToArray()
            Case "LOW" : Return bars.Select(Function(b) b.Low).ToArray()
            Case "VOLUME" : Return bars.Select(Function(b) b.Volume).ToArray()
            Case "VWAP" : Return bars.Select(Function(b) b.Vwap).ToArray()
            Case Else : Return bars.Select(Function(b) b.Close).ToArray()
        End Select
    End Function

    ''' <summary>
    ''' Compute a named indicator directly in managed code. Returns one
    ''' aligned value per bar (oldest first); observations without
    ''' sufficient history hold NaN so the result can be plotted without a
    ''' separate begIdx/nbElement split.
    ''' </summary>
    Public Function Compute(ByVal kind As String, ByVal bars() As RtiBar, _
                            ByVal period As Integer, ByVal fieldName As String, _
                            ByVal component As String) As Double()
        Dim n As Integer = bars.Length
        ' Zero bars return an empty array before kind is checked, so an unknown kind with no
        ' bars does not throw.
        If n = 0 Then Return New Double() {}
        ' Nothing becomes "" and case is folded here, so the component names below match
        ' case-insensitively only through Compute. Callers of Macd, Bbands or Stoch directly
        ' must pass lowercase names.
        Dim comp As String = (If(component, "")).ToLowerInvariant()
        Select Case kind
            Case "sma" : Return Sma(Field(bars, fieldName), period)
            Case "ema" : Return Ema(Field(bars, fieldName), period)
            Case "rsi" : Return Rsi(Field(bars, fieldName), period)
            ' MACD ignores period and always uses the 12/26/9 constants.
            Case "macd" : Return Macd(Field(bars, fieldName), MacdFast, MacdSlow, MacdSignal, comp)
            Case "bbands" : Return Bbands(Field(bars, fieldName), period, BollingerDeviations, comp)
            ' ATR, stochastics, ADX, OBV, MFI and A/D ignore fieldName and read their own
            ' fields.
            Case "atr" : Return Atr(Field(bars, "HIGH"), Field(bars, "LOW"), Field(bars, "CLOSE"), period)
            ' period is passed as the fast %K length; the two smoothing lengths are fixed at
            ' 3.
            Case "stoch" : Return Stoch(Field(bars, "HIGH"), Field(bars, "LOW"), Field(bars, "CLOSE"), period, StochSlowK, StochSlowD, comp)
            Case "adx" : Return Adx(Field(bars, "HIGH"), Field(bars, "LOW"), Field(bars, "CLOSE"), period)
            Case "obv" : Return Obv(Field(bars, "CLOSE"), Field(bars, "VOLUME"))
            Case "mfi" : Return Mfi(Field(bars, "HIGH"), Field(bars, "LOW"), Field(bars, "CLOSE"), Field(bars, "VOLUME"), period)
            Case "ad" : Return Ad(Field(bars, "HIGH"), Field(bars, "LOW"), Field(bars, "CLOSE"), Field(bars, "VOLUME"))
            Case "vwap" : Return SessionVwap(bars)
        End Select
        Throw New ArgumentException("Unknown indicator '" & kind & "'")
    End Function

    ''' <summary>
    ''' Align a TA-Lib lookback-shortened output back to the input length.
    ''' TA-Lib returns outBegIdx + outNbElement values covering input
    ''' indices [outBegIdx, outBegIdx+outNbElement); leading bars that fed
    ''' the warmup are NaN.
    ''' </summary>
    Private Function Align(ByVal output() As Double, _
                              ByVal outBegIdx As Integer, ByVal outNbElement As Integer, _
                              ByVal n As Integer) As Double()
        Dim result(0 To n - 1) As Double
        For i As Integer = 0 To n - 1
            result(i) = Double.NaN
        Next
        ' Only the outNbElement values TA-Lib reports are copied, and any target outside
        ' 0..n-1 is dropped. Example: SMA(5) over 10 bars gives outBegIdx 4 and outNbElement
        ' 6, so indices 0 to 3 stay NaN and 4 to 9 take output(0) to output(5).
        For j As Integer = 0 To outNbElement - 1
            Dim target As Integer = outBegIdx + j
            If target >= 0 AndAlso target < n Then
                result(target) = output(j)
            End If
        Next
        Return result
    End Function

    Private Function NaNs(ByVal n As Integer) As Double()
        Dim result(0 To Math.Max(0, n - 1)) As Double
        For i As Integer = 0 To result.Length - 1
            result(i) = Double.NaN
        Next
        ' The buffer above always has at least one slot, so n = 0 is handled here to keep the
        ' result length equal to n.
        If n = 0 Then Return New Double() {}
        Return result
    End Function

    Public Function Sma(ByVal values() As Double, ByVal period As Integer) As Double()
        Dim n As Integer = values.Length
        ' Guard requires n >= period (not n > period) so a series
        ' whose length exactly equals period yields one valid output
        ' instead of an all-NaN array.
        If period < 1 OrElse n < period Then Return NaNs(n)
        Dim outBegIdx As Integer = 0
        Dim outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Sma(0, n - 1, values, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    Public Function Ema(ByVal values() As Double, ByVal period As Integer) As Double()
        Dim n As Integer = values.Length
        If period < 1 OrElse n < period Then Return NaNs(n)
        Dim outBegIdx As Integer = 0
        Dim outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Ema(0, n - 1, values, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    Public Function Rsi(ByVal values() As Double, ByVal period As Integer) As Double()
        Dim n As Integer = values.Length
        ' RSI needs `period` deltas, i.e. `period + 1` close values.
        If period < 1 OrElse n < period + 1 Then Return NaNs(n)
        Dim outBegIdx As Integer = 0
        Dim outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Rsi(0, n - 1, values, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    ''' <summary>
    ''' MACD; <paramref name="component"/> selects "macd" (default), "signal",
    ''' or "histogram".
    ''' </summary>
    Public Function Macd(ByVal values() As Double, _
                        ByVal fast As Integer, ByVal slow As Integer, ByVal signal As Integer, _
                        ByVal component As String) As Double()
        Dim n As Integer = values.Length
        ' TA-Lib emits its first value at index lookback, so at least lookback + 1 values are
        ' needed for any output.
        If n <= Core.MacdLookback(fast, slow, signal) Then Return NaNs(n)
        Dim outMacdBegIdx As Integer = 0, outMacdNbElement As Integer = 0
        Dim macdOut(0 To n - 1) As Double, signalOut(0 To n - 1) As Double, history(0 To n - 1) As Double
        Core.Macd(0, n - 1, values, fast, slow, signal, outMacdBegIdx, outMacdNbElement, macdOut, signalOut, history)
        Select Case component
            Case "signal" : Return Align(signalOut, outMacdBegIdx, outMacdNbElement, n)
            ' "hist" is accepted as a short form of "histogram".
            Case "histogram", "hist" : Return Align(history, outMacdBegIdx, outMacdNbElement, n)
            Case Else : Return Align(macdOut, outMacdBegIdx, outMacdNbElement, n)
        End Select
    End Function

    ''' <summary>
    ''' Bollinger Bands; <paramref name="component"/> selects "upper", "middle"
    ''' (default), or "lower".
    ''' </summary>
    Public Function Bbands(ByVal values() As Double, ByVal period As Integer, _
                                ByVal deviations As Double, ByVal component As String) As Double()
        Dim n As Integer = values.Length
        ' The standard deviation needs at least two values, so period 1 yields all NaN.
        If period < 2 OrElse n < period Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim upper(0 To n - 1) As Double, middle(0 To n - 1) As Double, lower(0 To n - 1) As Double
        ' The same multiplier is passed for the upper and lower bands, making them symmetric
        ' about the SMA middle. Example: middle 100 with a deviation of 1.5 gives 103 and 97.
        Core.Bbands(0, n - 1, values, period, deviations, deviations, Core.MAType.Sma, outBegIdx, outNbElement, upper, middle, lower)
        Select Case component
            Case "upper" : Return Align(upper, outBegIdx, outNbElement, n)
            Case "lower" : Return Align(lower, outBegIdx, outNbElement, n)
            Case Else : Return Align(middle, outBegIdx, outNbElement, n)
        End Select
    End Function

    Public Function Atr(ByVal high() As Double, ByVal low() As Double, ByVal close() As Double, _
                             ByVal period As Integer) As Double()
        ' The length comes from close alone, so high and low must be at least as long.
        Dim n As Integer = close.Length
        If period < 1 OrElse n <= Core.AtrLookback(period) Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Atr(0, n - 1, high, low, close, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    ''' <summary>
    ''' Stochastic oscillator; <paramref name="component"/> selects "k"
    ''' (default) or "d".
    ''' </summary>
    Public Function Stoch(ByVal high() As Double, ByVal low() As Double, ByVal close() As Double, _
                               ByVal fastK As Integer, ByVal slowK As Integer, ByVal slowD As Integer, _
                               ByVal component As String) As Double()
        Dim n As Integer = close.Length
        If fastK < 1 OrElse n <= Core.StochLookback(fastK, slowK, Core.MAType.Sma, slowD, Core.MAType.Sma) Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim outK(0 To n - 1) As Double, outD(0 To n - 1) As Double
        Core.Stoch(0, n - 1, high, low, close, fastK, slowK, Core.MAType.Sma, slowD, Core.MAType.Sma, outBegIdx, outNbElement, outK, outD)
        ' Any component other than "d", including "", returns %K.
        If component = "d" Then Return Align(outD, outBegIdx, outNbElement, n)
        Return Align(outK, outBegIdx, outNbElement, n)
    End Function

    Public Function Adx(ByVal high() As Double, ByVal low() As Double, ByVal close() As Double, _
                             ByVal period As Integer) As Double()
        Dim n As Integer = close.Length
        ' A period below 2 yields all NaN.
        If period < 2 OrElse n <= Core.AdxLookback(period) Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Adx(0, n - 1, high, low, close, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    Public Function Obv(ByVal close() As Double, ByVal volume() As Double) As Double()
        ' Mismatched close and volume arrays are cut to the shorter length, so the result can
        ' be shorter than close.
        Dim n As Integer = Math.Min(close.Length, volume.Length)
        If n < 2 Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Obv(0, n - 1, close, volume, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    Public Function Mfi(ByVal high() As Double, ByVal low() As Double, ByVal close() As Double, _
                             ByVal volume() As Double, ByVal period As Integer) As Double()
        ' The result length is the shortest of the four inputs.
        Dim n As Integer = Math.Min(Math.Min(high.Length, low.Length), Math.Min(close.Length, volume.Length))
        If period < 1 OrElse n <= Core.MfiLookback(period) Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Mfi(0, n - 1, high, low, close, volume, period, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    Public Function Ad(ByVal high() As Double, ByVal low() As Double, ByVal close() As Double, _
                            ByVal volume() As Double) As Double()
        Dim n As Integer = Math.Min(Math.Min(high.Length, low.Length), Math.Min(close.Length, volume.Length))
        If n < 1 Then Return NaNs(n)
        Dim outBegIdx As Integer = 0, outNbElement As Integer = 0
        Dim output(0 To n - 1) As Double
        Core.Ad(0, n - 1, high, low, close, volume, outBegIdx, outNbElement, output)
        Return Align(output, outBegIdx, outNbElement, n)
    End Function

    ''' <summary>
    ''' Session-anchored VWAP. For live bars the feed's VWAP is passed
    ''' through when available; otherwise it is computed from the typical
    ''' price, restarting the accumulation at each new session day.
    ''' </summary>
    Public Function SessionVwap(ByVal bars() As RtiBar) As Double()
        Dim n As Integer = bars.Length
        ' Math.Max keeps the upper bound non-negative; empty input returns on the next line.
        Dim result(0 To Math.Max(0, n - 1)) As Double
        If n = 0 Then Return New Double() {}
        Dim sessionDay As Date = Date.MinValue
        Dim cumTpv As Double = 0, cumVol As Double = 0
        For i As Integer = 0 To n - 1
            Dim b As RtiBar = bars(i)
            ' Each bar's session is the calendar date of its Start, so the running sums
            ' restart on the first bar of each new date. The first bar always starts a session
            ' because sessionDay starts at Date.MinValue.
            If b.Start.Date <> sessionDay Then
                sessionDay = b.Start.Date
                cumTpv = 0
                cumVol = 0
            End If
            cumTpv += (b.High + b.Low + b.Close) / 3.0 * b.Volume
            cumVol += b.Volume
            ' The running sums grow on every bar, even when the feed's VWAP is shown. A later
            ' bar without a feed value therefore gets the computed VWAP for the whole session
            ' so far. Example: bars (H10,L8,C9,V100) and (H12,L10,C11,V300) give (9*100 +
            ' 11*300) / 400 = 10.5.
            If b.Vwap > 0 AndAlso Not b.FromHistory Then
                result(i) = b.Vwap
            ElseIf cumVol > 0 Then
                result(i) = cumTpv / cumVol
            Else
                result(i) = Double.NaN
            End If
        Next
        Return result
    End Function

End Module

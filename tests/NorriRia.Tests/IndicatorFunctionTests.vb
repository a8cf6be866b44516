Imports AddinExpress.MSO
Imports NorriRia
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The TFL_* technical indicators over price ranges on the Excel stand-in, with the
' TA-Lib stand-in. The TFL_* functions check the licence first, so each indicator is computed by the
' TechnicalIndicatorFunctions member the function hands the range to; expected values are worked
' out by hand from the indicators' definitions.
<Collection("DataServer")>
Public Class IndicatorFunctionTests
    Implements IDisposable

    ' Fifteen daily bars, newest first as on the sheet: Open, High, Low, Close, Volume. The close
    ' series, oldest first, is 10 11 12 11 13 14 13 15 16 15 17 18 17 19 20; the fourth bar from
    ' the top is a doji, and the top bar is a white candle engulfing the black one below it.
    Private Shared ReadOnly Bars As Double(,) = {
        {18.9, 20.75, 18.15, 20, 2400}, {19.5, 20.25, 18.25, 19, 2300}, {16.5, 17.75, 15.75, 17, 2200},
        {18.05, 18.8, 17.25, 18, 2100}, {16.5, 17.75, 15.75, 17, 2000}, {14.5, 15.75, 13.75, 15, 1900},
        {15.5, 16.75, 14.75, 16, 1800}, {14.5, 15.75, 13.75, 15, 1700}, {12.5, 13.75, 11.75, 13, 1600},
        {13.5, 14.75, 12.75, 14, 1500}, {12.5, 13.75, 11.75, 13, 1400}, {10.5, 11.75, 9.75, 11, 1300},
        {11.5, 12.75, 10.75, 12, 1200}, {10.5, 11.75, 9.75, 11, 1100}, {9.5, 10.75, 8.75, 10, 1000}}

    Private ReadOnly _host As ADXHost
    Private ReadOnly _sheet As Object

    Public Sub New()
        Dim excelApp = New Excel.Application()
        excelApp.Workbooks.Add()
        _host = New ADXHost(excelApp)
        _host.LoadAddin(GetType(AddinModule))
        _host.LoadXll(GetType(XLLModule1))
        _sheet = excelApp.ActiveSheet
        _sheet.Range("A1:E15").Value2 = Bars
        TechnicalCommonMethods.SetupEnvForSingle()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _host.Shutdown()
    End Sub

    ' A range as an XLL function receives it: its values in a 0-based 2-D array.
    Private Function Cells(address As String) As Object(,)
        Dim values As Object(,) = _sheet.Range(address).Value2
        Dim result(values.GetLength(0) - 1, values.GetLength(1) - 1) As Object
        For r = 0 To values.GetLength(0) - 1
            For c = 0 To values.GetLength(1) - 1
                result(r, c) = values(r + 1, c + 1)
            Next
        Next
        Return result
    End Function

    <Fact>
    Public Sub AveragesAndMomentumOverTheCloses()
        Assert.StartsWith("Invalid License", CStr(_host.CallFunction("TFL_SimpleMovingAverage", {_sheet.Range("D1:D15"), "5"})))
        Dim closes = Cells("D1:D15")

        ' Newest first, one value a bar after the first four: SMA(5) = (17 + 18 + 17 + 19 + 20) / 5.
        Dim sma As Double() = TechnicalIndicatorFunctions.SMA(closes, 5)
        Assert.Equal({18.2, 17.2, 16.6, 16.2, 15.2, 14.6, 14.2, 13.2, 12.6, 12.2, 11.4}, sma.Select(Function(v) Math.Round(v, 6)))
        ' EMA(5) starts at the first SMA(5), 11.4, then moves a third of the way to each close.
        Dim ema As Double() = TechnicalIndicatorFunctions.EMA1(closes, 5)
        Assert.Equal(11, ema.Length)
        Assert.Equal(12.266667, ema(9), 6)
        Assert.Equal(18.211987, ema(0), 6)
        ' RSI(5): the first five changes gain 5 and lose 1, 100 * 5 / 6; Wilder's smoothing after.
        Dim rsi As Double() = TechnicalIndicatorFunctions.RSI(closes, 5)
        Assert.Equal(10, rsi.Length)
        Assert.Equal(83.333333, rsi(9), 5)
        Assert.Equal(80.626177, rsi(0), 5)
        ' The Hilbert phasor over 40 closes of a wave gives both its columns, in phase and quadrature.
        Dim wave(39, 0) As Object
        For i = 0 To 39 : wave(i, 0) = 100 + 10 * Math.Sin(i / 4) : Next
        Assert.Equal(2, CType(TechnicalIndicatorFunctions.DCPhasor(wave), Double(,)).GetLength(1))
        ' MACD(4, 6, 2): EMA(4) - EMA(6), its EMA(2) signal and their difference, newest row first.
        ' As TA-Lib defines it, the line starts at bar 5, so EMA(6) is seeded with the mean of bars
        ' 0-5 and EMA(4) with the mean of bars 2-5 (12.5), not of bars 0-3.
        Dim macd As Double(,) = TechnicalIndicatorFunctions.MACD(closes, 4, 6, 2)
        Assert.Equal(9, macd.GetLength(0))
        Assert.Equal(0.747393, macd(0, 0), 5)
        Assert.Equal(0.716591, macd(0, 1), 5)
        Assert.Equal(0.030802, macd(0, 2), 5)
        ' Bollinger(5, 2, 2, SMA): 18.2 +/- 2 population deviations of the last five closes, sqrt(1.36).
        Dim bands As Double(,) = TechnicalIndicatorFunctions.BBANDS1(closes, 5, 2, 2, 0)
        Assert.Equal(20.532381, bands(0, 0), 5)
        Assert.Equal(18.2, bands(0, 1), 6)
        Assert.Equal(15.867619, bands(0, 2), 5)
        ' ROCR(5), newest row first: the newest close over the close five rows below it, 20 / 15.
        Assert.Equal(20 / 15, CType(TechnicalIndicatorFunctions.RateOfChanger(closes, 5), Double())(0), 6)
    End Sub

    <Fact>
    Public Sub RangeStochasticAndVolumeOverTheBars()
        ' ATR(5) over High, Low, Close: the mean of the first five true ranges, then Wilder's smoothing.
        Dim atr As Double() = TechnicalIndicatorFunctions.ATR(Cells("B1:D15"), 5)
        Assert.Equal(10, atr.Length)
        Assert.Equal(2.476033, atr(0), 5)
        ' Typical price over Open, High, Low, Close: (H + L + C) / 3 of each bar, (20.75 + 18.15 + 20) / 3 at the top.
        Assert.Equal(19.633333, CType(TechnicalIndicatorFunctions.TypicalPrice(Cells("A1:D15")), Double())(0), 5)
        ' Median (H + L) / 2 and weighted close (H + L + 2C) / 4 over the same range.
        Assert.Equal(19.45, CType(TechnicalIndicatorFunctions.MedianPrice(Cells("A1:D15")), Double())(0), 6)
        Assert.Equal(19.725, CType(TechnicalIndicatorFunctions.WeightedPrice(Cells("A1:D15")), Double())(0), 6)
        ' Stochastic(5, 3 SMA, 3 SMA): %K over the five-bar range, smoothed twice.
        Dim stoch As Double(,) = TechnicalIndicatorFunctions.stoch(Cells("B1:D15"), 5, 3, 0, 3, 0)
        Assert.Equal(7, stoch.GetLength(0))
        Assert.Equal(76.708555, stoch(0, 0), 5)
        Assert.Equal(77.2694, stoch(0, 1), 4)
        ' Fast stochastic(5, 3 SMA): its %D, row for row with %K, is the slow %K above.
        Dim fast As Double(,) = TechnicalIndicatorFunctions.stochfast(Cells("B1:D15"), 5, 3, 0)
        Assert.Equal(76.708555, fast(0, 1), 5)
        ' OBV: from 0, adds the volume of each up close and takes that of each down close.
        Dim obv As Double() = TechnicalIndicatorFunctions.OnBalanceVolume(Cells("D1:D15"), Cells("E1:E15"))
        Assert.Equal(15, obv.Length)
        Assert.Equal(10500.0, obv(0))
        Assert.Equal(0.0, obv(14))
    End Sub

    <Fact>
    Public Sub CandlestickPatternsAreFoundOnTheBarsThatShowThem()
        Dim bars = Cells("A1:D15")
        ' One value a bar from the eleventh: only the fourth bar from the top is a doji (body 0.05
        ' against a range of about 2), only the top bar engulfs the one before it (bullish).
        Assert.Equal({0, 0, 0, 100, 0}, CType(TechnicalIndicatorFunctions.Doji(bars), Integer()))
        Assert.Equal({100, 0, 0, 0}, CType(TechnicalIndicatorFunctions.EngulfingPattern(bars), Integer()))
    End Sub

    <Fact>
    Public Sub AShortOrTextSeriesIsRefused()
        Dim ex = Assert.Throws(Of Exception)(Function() TechnicalIndicatorFunctions.EMA1(Cells("D1:D10"), 5))
        Assert.Equal("Selected data is very less, more appropriate data needed.", ex.Message)
        _sheet.Range("D3").Value2 = "n/a"
        Assert.Equal("Incorrect inputs. Try again.", Assert.Throws(Of Exception)(Function() TechnicalIndicatorFunctions.EMA1(Cells("D1:D15"), 5)).Message)
    End Sub

End Class

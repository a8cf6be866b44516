' Computes TA-Lib statistic, price-transform and Hilbert-transform cycle indicators over worksheet
' data, and wires the cycle indicators to ribbon buttons. Every calculation function follows the
' same path. It fetches a two-dimensional Double block from a data helper and copies the needed
' columns into one-dimensional arrays, then reverses them. It sizes an output array from the
' library's lookback, runs the TA-Lib call over the whole range, and reverses the output so it
' lines up with the input rows again. Period-based functions take a fixed default window when
' My.Settings.UseDefaultValuesforTech is set, and otherwise ask for one. The ribbon handlers check
' the licence, call SetupEnvForSingle, then pass the array, its column count and header captions
' to PlaceTechResults.
Imports NorriRia.Forms
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common

Imports Application = Microsoft.Office.Interop.Excel.Application

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region " Overlap Studies"


#Region " Weighted Close Price "

    ''' <summary>
    ''' Returns a Double array with one value per input row, except the last lookback rows, built by
    ''' TA-Lib's WclPrice from four columns of the OHLC block.
    ''' </summary>
    Public Function WeightedPrice()

        ' The block is indexed (row, column); only columns 0 to 3 are read below, so it must have
        ' at least four columns.
        Dim mdhlc4 As Array = OHLCDoubleData(Nothing, False)

        ' GetUpperBound(0) is the last row index, and a VB array declared with that bound has
        ' exactly one slot per row.
        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Dim ohlc_open(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_open(ii) = mdhlc4(ii, 1)
        Next

        Dim ohlc_high(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_high(ii) = mdhlc4(ii, 2)
        Next

        Dim ohlc_low(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_low(ii) = mdhlc4(ii, 3)
        Next

        ' The four input arrays must all be reversed together, or the library would combine values
        ' from different rows.
        Call Array.Reverse(ohlc_low)
        Call Array.Reverse(ohlc_close)
        Call Array.Reverse(ohlc_open)
        Call Array.Reverse(ohlc_high)

        ' The output holds UBound minus lookback plus one elements, which is how many values
        ' TA-Lib produces when it runs from index 0 to the last row.
        Dim WeightedClose(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.WclPriceLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The begin-index and element-count outputs are discarded; the sizing above already
        ' assumes the count equals rows minus lookback.
        retRes = TicTacTec.TA.Library.Core.WclPrice(0, UBound(mdhlc4, 1), ohlc_open, ohlc_high, ohlc_low, Nothing, Nothing, WeightedClose)
        ' After this reversal, element i corresponds to sheet row i; the rows that only fed the
        ' lookback end up with no value at the tail.
        Call Array.Reverse(WeightedClose)

        WeightedPrice = WeightedClose


    End Function

#End Region

#Region " Time Series Forecast "

    ''' <summary>
    ''' Produces a time series forecast over the first column of the selected series, returning one
    ''' value per row except the last lookback rows.
    ''' </summary>
    Public Function TimeSeriesForecast()

        ' Only column 0 of the returned block is used, so extra columns are ignored.
        Dim mdhlc4 As Array = AnySeriesDoubleData()
        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        ' With defaults on, no prompt appears and the window is 14; otherwise the user's entry is
        ' used.
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 14
        Else
            ' InputBox returns text, and assigning it to an Integer converts it implicitly;
            ' non-numeric input throws, and the calling handler's Try turns that into its generic
            ' message.
            Data = InputBox("Lookback", , 14)
        End If

        InTimePeriod = CInt(Data)



        ' Worked example: 100 rows and a period of 14 give a lookback of 13, so the upper bound is
        ' 99 - 13 = 86, which is 87 slots, matching the 87 values TA-Lib writes.
        Dim TsfResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.TsfLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.Tsf(0, UBound(mdhlc4, 1), ohlc_close, InTimePeriod, Nothing, Nothing, TsfResult)
        ' Any non-success code, such as a period outside the library's accepted range, becomes an
        ' ArgumentException whose text carries the code name.
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        ' Trace with 100 rows: after the first reversal, input index 99 is sheet row 0, and the
        ' last output value is computed at that point; reversing puts it at index 0, so result row
        ' i matches sheet row i.
        Call Array.Reverse(TsfResult)

        TimeSeriesForecast = TsfResult

    End Function

#End Region

#Region " Linear Regression Slope "

    ''' <summary>
    ''' Same flow as TimeSeriesForecast, but returns the regression slope for each window, again
    ''' defaulting to a 14-row window.
    ''' </summary>
    Public Function LinerRegressionSlope()

        Dim mdhlc4 As Array = AnySeriesDoubleData()
        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 14
        Else
            ' Unlike the forecast prompt, this one carries the add-in's title; a non-numeric entry
            ' still fails conversion and surfaces in the caller's catch.
            Data = InputBox("Lookback...", "NorriRia", 14)
        End If

        InTimePeriod = CInt(Data)

        ' The lookback depends on the chosen period, so this array can only be sized after the
        ' prompt.
        Dim SlopeResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.LinearRegSlopeLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.LinearRegSlope(0, UBound(mdhlc4, 1), ohlc_close, InTimePeriod, Nothing, Nothing, SlopeResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(SlopeResult)

        LinerRegressionSlope = SlopeResult

    End Function

#End Region

#Region " Linear Regression Intercept "

    ''' <summary>
    ''' Returns the linear regression intercept per window; the default window here is 5 rather than
    ''' 14.
    ''' </summary>
    Public Function LinerRegressionIntercept()

        Dim mdhlc4 As Array = AnySeriesDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 5
        Else
            Data = InputBox("Lookback...", "NorriRia", 5)
        End If

        InTimePeriod = CInt(Data)

        ' With 20 rows and period 5, the bound is 19 minus the lookback, so five fewer rows in
        ' means five fewer slots only if the lookback equals the period; the library's lookback
        ' call decides this, so never hard-code it.
        Dim InterceptResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.LinearRegInterceptLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.LinearRegIntercept(0, UBound(mdhlc4, 1), ohlc_close, InTimePeriod, Nothing, Nothing, InterceptResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(InterceptResult)

        ' Return is used here instead of assigning to the function name; both give the caller the
        ' same array.
        Return InterceptResult


    End Function

#End Region

#Region " Linear Regression Angle "

    ''' <summary>
    ''' Returns the regression line angle per window over column 0, with a default window of 5.
    ''' </summary>
    Public Function LinerRegressionAngle()

        Dim mdhlc4 As Array = AnySeriesDoubleData()
        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 5
        Else
            Data = InputBox("Lookback...", "NorriRia", 5)
        End If

        InTimePeriod = CInt(Data)

        Dim AngleResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.LinearRegAngleLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The input and output arrays share index space only from the lookback onward; the library
        ' fills AngleResult from index 0.
        retRes = TicTacTec.TA.Library.Core.LinearRegAngle(0, UBound(mdhlc4, 1), ohlc_close, InTimePeriod, Nothing, Nothing, AngleResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(AngleResult)

        Return AngleResult

    End Function

#End Region

#Region " Linear Regression  "

    ''' <summary>
    ''' Returns the value of the regression line at the end of each window, with a default window of
    ''' 5.
    ''' </summary>
    Public Function LinerRegression()

        Dim mdhlc4 As Array = AnySeriesDoubleData()
        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 5
        Else
            Data = InputBox("Lookback...", "NorriRia", 5)
        End If

        InTimePeriod = CInt(Data)

        Dim RegResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.LinearRegLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.LinearReg(0, UBound(mdhlc4, 1), ohlc_close, InTimePeriod, Nothing, Nothing, RegResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(RegResult)

        Return RegResult

    End Function

#End Region

#Region " Correlation between 2 datasets  "

    ''' <summary>
    ''' Correlates two separately fetched series over a rolling window that defaults to 30 rows.
    ''' </summary>
    Public Function Corel()

        Dim mdhlc4 As Array = AnySeriesDoubleData()

        Dim ohlc_close1(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close1(ii) = mdhlc4(ii, 0)
        Next

        ' A second call to the same helper supplies the second series; both are read by index, so
        ' row i of one is paired with row i of the other.
        Dim mdhlc42 As Array = AnySeriesDoubleData()

        Dim ohlc_close2(mdhlc42.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc42, 1)
            ohlc_close2(ii) = mdhlc42(ii, 0)
        Next

        ' Both series are reversed so that their indices still pair the same rows after reversal.
        Call Array.Reverse(ohlc_close1)
        Call Array.Reverse(ohlc_close2)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 30
        Else
            Data = InputBox("Lookback...", , 30)
        End If

        InTimePeriod = CInt(Data)

        ' The output is sized from the first series only.
        Dim CorelResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.CorrelLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The call reads both arrays up to the first series' last index, so the second series
        ' needs at least as many rows as the first.
        retRes = TicTacTec.TA.Library.Core.Correl(0, UBound(mdhlc4, 1), ohlc_close1, ohlc_close2, InTimePeriod, Nothing, Nothing, CorelResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(CorelResult)

        Corel = CorelResult

    End Function

#End Region

#Region " Beta value for two input sets"

    ''' <summary>
    ''' Computes beta between two fetched series over a rolling window that defaults to 5 rows,
    ''' using the same pairing rule as the correlation function.
    ''' </summary>
    Public Function Beta()

        Dim mdhlc4 As Array = AnySeriesDoubleData()

        Dim ohlc_close1(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close1(ii) = mdhlc4(ii, 0)
        Next

        Dim mdhlc42 As Array = AnySeriesDoubleData()

        Dim ohlc_close2(mdhlc42.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc42, 1)
            ohlc_close2(ii) = mdhlc42(ii, 0)
        Next

        Call Array.Reverse(ohlc_close1)
        Call Array.Reverse(ohlc_close2)

        Dim InTimePeriod As Integer

        Dim Data As Integer
        If My.Settings.UseDefaultValuesforTech = True Then
            Data = 5
        Else
            ' This prompt goes through Excel's own InputBox on ExcelApp rather than the VB one;
            ' its result is still converted to Integer, and a failure reaches the caller's catch.
            Data = ExcelApp.InputBox("Time Period", "NorriRia", 5)
        End If

        InTimePeriod = CInt(Data)

        Dim BetaResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.BetaLookback(InTimePeriod)) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' Both arrays are read from index 0 to the first series' last index, so the second series
        ' must be at least that long.
        retRes = TicTacTec.TA.Library.Core.Beta(0, UBound(mdhlc4, 1), ohlc_close1, ohlc_close2, InTimePeriod, Nothing, Nothing, BetaResult)
        If retRes <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & retRes.ToString())

        Call Array.Reverse(BetaResult)

        Beta = BetaResult

    End Function

#End Region

#Region "Typical Price"
    ''' <summary>
    ''' Returns a per-row value from TA-Lib's TypPrice, computed from three of the four OHLC
    ''' columns, with no period and no prompt.
    ''' </summary>
    Public Function TypicalPrice()

        Dim mdhlc4 As Array = OHLCDoubleData(Nothing, False)

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Dim ohlc_open(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_open(ii) = mdhlc4(ii, 1)
        Next

        Dim ohlc_high(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_high(ii) = mdhlc4(ii, 2)
        Next

        Dim ohlc_low(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_low(ii) = mdhlc4(ii, 3)
        Next

        Call Array.Reverse(ohlc_low)
        Call Array.Reverse(ohlc_close)
        Call Array.Reverse(ohlc_open)
        Call Array.Reverse(ohlc_high)

        ' This price transform has no period argument, so its lookback is fixed by the library and
        ' needs no user input.
        Dim TypPriceResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.TypPriceLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The return code is not checked here, so only exceptions from the data fetch or array
        ' handling reach the caller's catch.
        retRes = TicTacTec.TA.Library.Core.TypPrice(0, UBound(mdhlc4, 1), ohlc_open, ohlc_high, ohlc_low, Nothing, Nothing, TypPriceResult)
        Call Array.Reverse(TypPriceResult)

        TypicalPrice = TypPriceResult


    End Function


#End Region

#Region " Average Prices "

    ''' <summary>
    ''' Returns TA-Lib's AvgPrice for each row, passing all four copied OHLC columns and asking for
    ''' no period.
    ''' </summary>
    Public Function AvgPrice()

        Dim mdhlc4 As Array = OHLCDoubleData(Nothing, False)

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Dim ohlc_open(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_open(ii) = mdhlc4(ii, 1)
        Next

        Dim ohlc_high(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_high(ii) = mdhlc4(ii, 2)
        Next

        Dim ohlc_low(mdhlc4.GetUpperBound(0)) As Double
        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_low(ii) = mdhlc4(ii, 3)
        Next

        Call Array.Reverse(ohlc_low)
        Call Array.Reverse(ohlc_close)
        Call Array.Reverse(ohlc_open)
        Call Array.Reverse(ohlc_high)

        ' The sizing rule is the same as elsewhere: last row index minus lookback gives the last
        ' output slot.
        Dim AvgPriceResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.AvgPriceLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The library combines the four arrays by index, so all four must have been reversed the
        ' same way beforehand.
        retRes = TicTacTec.TA.Library.Core.AvgPrice(0, UBound(mdhlc4, 1), ohlc_close, ohlc_open, ohlc_high, ohlc_low, Nothing, Nothing, AvgPriceResult)
        Call Array.Reverse(AvgPriceResult)

        AvgPrice = AvgPriceResult

    End Function

#End Region

#End Region


#Region " Cycle Indicators"

#Region " Dominant Cycles Period"
    ' http://www.ta-lib.org/d_api/ta_htdcperiod.html

    Public Function DCPeriod()

        ' Cycle indicators read from CloseDoubleData instead of the any-series helper, and still
        ' use only column 0.
        Dim mdhlc4 As Array = CloseDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        ' The Hilbert-transform functions have a fixed lookback from the library, so the output
        ' length depends only on the row count; with fewer rows than the lookback the declared
        ' bound goes negative.
        Dim DCPeriodResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtDcPeriodLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The return code is ignored, so this function always returns the array as sized, whatever
        ' the library reports.
        retRes = TicTacTec.TA.Library.Core.HtDcPeriod(0, UBound(mdhlc4, 1), ohlc_close, Nothing, Nothing, DCPeriodResult)

        Call Array.Reverse(DCPeriodResult)

        DCPeriod = DCPeriodResult


    End Function

#End Region

#Region " Dominant Cycles Phase"
    'http://www.ta-lib.org/d_api/ta_htdcphase.html

    Public Function DCPhase()

        ' Same flow as DCPeriod, but the library call computes the dominant cycle phase per row.
        Dim mdhlc4 As Array = CloseDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim DCPhaseResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtDcPhaseLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.HtDcPhase(0, UBound(mdhlc4, 1), ohlc_close, Nothing, Nothing, DCPhaseResult)

        Call Array.Reverse(DCPhaseResult)

        DCPhase = DCPhaseResult


    End Function

#End Region

#Region " Dominant Cycles Phasor"

    ''' <summary>
    ''' Returns two aligned series, in-phase and quadrature, merged by Combine2Arrays for two-column
    ''' output.
    ''' </summary>
    Public Function DCPhasor()

        Dim mdhlc4 As Array = CloseDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        ' Both outputs share the same lookback, so they have equal lengths and Combine2Arrays can
        ' pair them element by element.
        Dim inPhase(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtPhasorLookback()) As Double
        Dim Quadrature(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtPhasorLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.HtPhasor(0, UBound(mdhlc4, 1), ohlc_close, Nothing, Nothing, inPhase, Quadrature)

        ' Both outputs are reversed so that each row still pairs an in-phase value with the
        ' quadrature value from the same input point.
        Call Array.Reverse(inPhase)
        Call Array.Reverse(Quadrature)

        DCPhasor = Combine2Arrays(inPhase, Quadrature)

    End Function


#End Region

#Region " Dominant Cycles Sine Wave"
    'http://www.ta-lib.org/d_api/ta_htsine.html 

    Public Function DCSine()

        ' Returns the sine and lead-sine series, merged into two columns in the same way as
        ' DCPhasor.
        Dim mdhlc4 As Array = CloseDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        Dim Sine(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtSineLookback()) As Double
        Dim LeadSine(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtSineLookback()) As Double
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        ' The library fills both output arrays in a single pass over the same index range.
        retRes = TicTacTec.TA.Library.Core.HtSine(0, UBound(mdhlc4, 1), ohlc_close, Nothing, Nothing, Sine, LeadSine)

        Call Array.Reverse(Sine)
        Call Array.Reverse(LeadSine)

        DCSine = Combine2Arrays(Sine, LeadSine)

    End Function

#End Region

#Region " Determining Trend vs Cycle Mode"
    'http://www.ta-lib.org/d_api/ta_httrendmode.html
    'Vraca 1 ili 0. 
    'Kad je 1 to je trend mode 0 je cycle mode
    Public Function HTTrendMode()

        ' Returns an Integer array instead of Double, because the library's trend-mode output is
        ' integral.
        Dim mdhlc4 As Array = CloseDoubleData()

        Dim ohlc_close(mdhlc4.GetUpperBound(0)) As Double
        Dim ii As Integer

        For ii = 0 To UBound(mdhlc4, 1)
            ohlc_close(ii) = mdhlc4(ii, 0)
        Next

        Call Array.Reverse(ohlc_close)

        ' The element type must be Integer to match the library's output parameter.
        Dim TrendModeResult(UBound(mdhlc4, 1) - TicTacTec.TA.Library.Core.HtTrendModeLookback()) As Integer
        Dim retRes As TicTacTec.TA.Library.Core.RetCode

        retRes = TicTacTec.TA.Library.Core.HtTrendMode(0, UBound(mdhlc4, 1), ohlc_close, Nothing, Nothing, TrendModeResult)

        Call Array.Reverse(TrendModeResult)

        HTTrendMode = TrendModeResult

    End Function

#End Region


    ''' <summary>
    ''' The licence check runs before any worksheet work, so an invalid licence changes nothing in
    ''' the workbook.
    ''' </summary>
    Private Sub AdxRibbonButton78_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton78.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' The clicked button's caption becomes the column header for the single result column.
        Dim typeB As ADXRibbonButton = CType(sender, ADXRibbonButton)
        Try
            ' SetupEnvForSingle runs before the calculation, inside the Try, so a failure there is
            ' reported the same way as a calculation failure.
            SetupEnvForSingle()

            ' The 1 tells PlaceTechResults how many result columns there are, and the two empty
            ' strings fill the unused header slots.
            Call PlaceTechResults(DCPeriod(), 1, typeB.Caption, "", "")

        Catch ex As Exception
            ' Every exception, including a failed data fetch, ends up here as the same message.
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Same licence check, setup and placement flow as the dominant cycle period button, but for
    ''' the phase result.
    ''' </summary>
    Private Sub AdxRibbonButton79_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton79.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim typeB As ADXRibbonButton = CType(sender, ADXRibbonButton)
        Try
            SetupEnvForSingle()

            Call PlaceTechResults(DCPhase(), 1, typeB.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' This handler does not read the sender, because both headers are fixed text.
    ''' </summary>
    Private Sub AdxRibbonButton80_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton80.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Try
            SetupEnvForSingle()

            ' The column count of 2 must match the two arrays that DCPhasor merged, and the
            ' headers name them in the same order.
            Call PlaceTechResults(DCPhasor(), 2, "InPhase", "Quadrature", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Places the sine and lead-sine pair as two columns, with fixed headers in the order DCSine
    ''' merged them.
    ''' </summary>
    Private Sub AdxRibbonButton81_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton81.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Try
            SetupEnvForSingle()

            Call PlaceTechResults(DCSine(), 2, "Sine", "Lead Sine", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Places the trend-mode flags as one column headed by the button caption, after the same
    ''' licence and setup steps as the other handlers.
    ''' </summary>
    Private Sub AdxRibbonButton82_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton82.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If


        Dim typeB As ADXRibbonButton = CType(sender, ADXRibbonButton)
        Try
            SetupEnvForSingle()

            Call PlaceTechResults(HTTrendMode(), 1, typeB.Caption, "", "")

        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub


#End Region


End Class

' Computes MACD, linear-regression, time-series-forecast, correlation, beta and Hilbert-transform
' cycle indicators for a spreadsheet add-in, mostly by delegating to TA-Lib. Each method pulls a
' single-column two-dimensional array from TechnicalCommonMethods and copies it into a flat Double
' array. It reverses that array because TA-Lib treats index 0 as the oldest value, sizes each
' output from the matching lookback, and reverses the results back to the caller's row order.
' Methods with several output series pack them into one rows-by-columns Double array through
' Combine2ArraysOutput or Combine3ArraysOutput. The shared My.Settings.UseDefaultValuesforTech
' flag replaces caller-supplied periods with fixed ones.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports TicTacTec.TA.Library

Imports AddinExpress.XL

Partial Public Class TechnicalIndicatorFunctions





    ''' <summary>
    ''' Returns MACD line, signal and histogram as three columns; the result has lookback fewer rows
    ''' than the input.
    ''' </summary>
    Public Shared Function MACD(data As Object, FastPeriod As Integer, SlowPeriod As Integer, SignalPeriod As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        ' The helper's result is indexed (row, 0), so only the first column is read.
        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        ' TA-Lib computes forward from earlier to later indices, so the column is flipped before
        ' the call and every output is flipped back afterwards.
        Array.Reverse(realData)

        Dim outmacd() As Double
        Dim outMacdSignal() As Double
        Dim outMacdHist() As Double

        ' When the setting is on, the arguments are ignored and 12/26/9 is used instead.
        If My.Settings.UseDefaultValuesforTech Then
            FastPeriod = 12
            SlowPeriod = 26
            SignalPeriod = 9


        End If


        ' ReDim takes an upper bound, so UBound minus lookback gives exactly n minus lookback
        ' slots, the count TA-Lib writes. With 12/26/9 the lookback is 25 + 8 = 33, so 100 input
        ' rows give 67 outputs.
        ReDim outmacd(UBound(myArray) - TicTacTec.TA.Library.Core.MacdLookback(FastPeriod,
                                                                             SlowPeriod,
                                                                             SignalPeriod))
        ReDim outMacdSignal(UBound(myArray) - TicTacTec.TA.Library.Core.MacdLookback(FastPeriod,
                                                                             SlowPeriod,
                                                                             SignalPeriod))
        ReDim outMacdHist(UBound(myArray) - TicTacTec.TA.Library.Core.MacdLookback(FastPeriod,
                                                                             SlowPeriod,
                                                                           SignalPeriod))

        ' The two -10 literals sit in the ByRef begin-index and element-count outputs, so VB
        ' passes temporaries and those values are discarded; the return code is not checked
        ' either.
        oRetCode = TicTacTec.TA.Library.Core.Macd(0,
           UBound(myArray),
           realData,
           FastPeriod,
           SlowPeriod,
           SignalPeriod,
           -10,
           -10,
           outmacd, outMacdSignal, outMacdHist)

        ' Output index 0 corresponds to input row lookback, so after reversing, output row 0
        ' aligns with the caller's first input row.
        Array.Reverse(outmacd)
        Array.Reverse(outMacdSignal)
        Array.Reverse(outMacdHist)

        ' All three arrays have the same length, so the combined result has no zero padding.
        Return Combine3ArraysOutput(outmacd, outMacdSignal, outMacdHist)


    End Function

    ''' <summary>
    ''' Time series forecast over dayTime points; the default period is 14, giving a lookback of 13.
    ''' </summary>
    Public Shared Function TimeSeriesForecast(data As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim dayTime As Integer
        Dim outTSF() As Double

        ' The setting overrides the days argument; otherwise days goes straight to TA-Lib.
        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 14
        Else
            dayTime = days
        End If


        ' Same sizing rule as MACD: input count minus TsfLookback(dayTime) elements.
        ReDim outTSF(UBound(myArray) - TicTacTec.TA.Library.Core.TsfLookback(dayTime))

        oRetCode = TicTacTec.TA.Library.Core.Tsf(0, UBound(myArray), realData, dayTime,
                                                  -10, -10, outTSF)




        Array.Reverse(outTSF)

        Return outTSF

    End Function

    ''' <summary>
    ''' Slope of the least-squares line over each window of dayTime points; the default is 14.
    ''' </summary>
    Public Shared Function LinerRegressionSlope(data As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim dayTime As Integer
        Dim outSlope() As Double

        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 14
        Else
            dayTime = days
        End If


        ' The lookback for these regression functions is period minus one, so 14 days on 50 rows
        ' yields 37 values.
        ReDim outSlope(UBound(myArray) - TicTacTec.TA.Library.Core.LinearRegSlopeLookback(dayTime))

        oRetCode = TicTacTec.TA.Library.Core.LinearRegSlope(0, UBound(myArray), realData, dayTime,
                                                  -10, -10, outSlope)




        Array.Reverse(outSlope)

        Return outSlope

    End Function

    ''' <summary>
    ''' Intercept of the regression line for each window; the default period here is 5, not 14 as
    ''' for the slope.
    ''' </summary>
    Public Shared Function LinerRegressionIntercept(data As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim dayTime As Integer
        Dim outIntercept() As Double

        ' The default 5 applies only when the shared setting is on.
        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 5
        Else
            dayTime = days
        End If


        ReDim outIntercept(UBound(myArray) - TicTacTec.TA.Library.Core.LinearRegInterceptLookback(dayTime))

        oRetCode = TicTacTec.TA.Library.Core.LinearRegIntercept(0, UBound(myArray), realData, dayTime,
                                                  -10, -10, outIntercept)




        Array.Reverse(outIntercept)

        Return outIntercept

    End Function

    ''' <summary>
    ''' TA-Lib reports the regression line's angle in degrees, one value per full window.
    ''' </summary>
    Public Shared Function LinerRegressionAngle(data As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim dayTime As Integer
        Dim outAngle() As Double

        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 5
        Else
            dayTime = days
        End If


        ReDim outAngle(UBound(myArray) - TicTacTec.TA.Library.Core.LinearRegAngleLookback(dayTime))

        oRetCode = TicTacTec.TA.Library.Core.LinearRegAngle(0, UBound(myArray), realData, dayTime,
                                                  -10, -10, outAngle)




        Array.Reverse(outAngle)

        Return outAngle

    End Function

    ''' <summary>
    ''' Returns the regression line's value at the last point of each window, with the same sizing
    ''' and reversal pattern as the other regression methods.
    ''' </summary>
    Public Shared Function LinerRegression(data As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim dayTime As Integer
        Dim outCorel() As Double

        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 5
        Else
            dayTime = days
        End If


        ReDim outCorel(UBound(myArray) - TicTacTec.TA.Library.Core.LinearRegLookback(dayTime))

        oRetCode = TicTacTec.TA.Library.Core.LinearReg(0, UBound(myArray), realData, dayTime,
                                                  -10, -10, outCorel)




        Array.Reverse(outCorel)

        Return outCorel

    End Function


    ''' <summary>
    ''' Pearson correlation of two series over a rolling window; the default window is 30.
    ''' </summary>
    Public Shared Function Corel(data As Object, data2 As Object, days As Integer)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)


        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next

        ' Each series is read independently, but the loop bound used later comes only from the
        ' first series.
        Dim myArray2 As Array = TechnicalCommonMethods.AnySeriesDoubleData(data2)


        Dim realData2(myArray2.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray2)
            realData2(i) = myArray2(i, 0)
        Next

        ' Both arrays are reversed so that matching rows stay paired; correlating them in opposite
        ' orders would misalign every window.
        Array.Reverse(realData)
        Array.Reverse(realData2)

        Dim dayTime As Integer


        Dim outCorel() As Double

        If My.Settings.UseDefaultValuesforTech Then
            dayTime = 30
        Else
            dayTime = days
        End If


        ' The output length follows the first series; the second must have at least as many rows,
        ' or TA-Lib reads past its end.
        ReDim outCorel(UBound(myArray) - TicTacTec.TA.Library.Core.CorrelLookback(dayTime))

        ' With a 30-day window on 60 rows, the lookback is 29 and 31 correlations are produced.
        oRetCode = TicTacTec.TA.Library.Core.Correl(0, UBound(myArray), realData, realData2, dayTime,
                                                  -10, -10, outCorel)


        Array.Reverse(outCorel)

        Return outCorel

    End Function

    ''' <summary>
    ''' Beta of the first series against the second, as the population covariance of their period
    ''' returns divided by the population variance of the second series' returns. It returns one
    ''' Double, or the string "NA" on failure.
    ''' </summary>
    Public Shared Function Beta(data As Object, data2 As Object, days As Integer)

        Dim myArray As Array = TechnicalCommonMethods.AnySeriesDoubleData(data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        ' Each return compares row i with row i + 1, for example (110 - 100) / 100 = 0.1. The loop
        ' stops one row short, so i + 1 stays in range.
        For i As Integer = 0 To UBound(myArray) - 1
            realData(i) = myArray(i, 0)
            realData(i) = (myArray(i, 0) - myArray(i + 1, 0)) / myArray(i + 1, 0)
        Next

        Dim myArray2 As Array = TechnicalCommonMethods.AnySeriesDoubleData(data2)

        Dim realData2(myArray2.GetUpperBound(0)) As Double
        ' The same return calculation is applied to the second series, which becomes the variance
        ' denominator.
        For i As Integer = 0 To UBound(myArray2) - 1
            realData2(i) = myArray2(i, 0)
            realData2(i) = (myArray2(i, 0) - myArray2(i + 1, 0)) / myArray2(i + 1, 0)
        Next



        ' The VarP and Covar worksheet functions run through the live Excel instance held by
        ' AddinModule.CurrentInstance.
        Try
            Dim varp As Double = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.VarP(realData2)
            Dim covar As Double = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Covar(realData, realData2)
            Return covar / varp
        Catch ex As Exception
            ' Any exception in the Excel calls, such as a zero variance making the division fail
            ' on the Excel side, becomes the text "NA" in the cell.
            Return "NA"
        End Try

    End Function


#Region "Dominant Cycle Indicators"

    ''' <summary>
    ''' Hilbert-transform dominant cycle period, taking no period argument; the lookback is fixed
    ''' inside TA-Lib.
    ''' </summary>
    Public Shared Function DCPeriod(Data As Object)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        ' These cycle methods read close prices through CloseDoubleData rather than the generic
        ' series helper.
        Dim myArray As Array = TechnicalCommonMethods.CloseDoubleData(Data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim outReal() As Double
        ' The output is sized from HtDcPeriodLookback, so short inputs give few or no values.
        ReDim outReal(UBound(myArray) - TicTacTec.TA.Library.Core.HtDcPeriodLookback())

        oRetCode = TicTacTec.TA.Library.Core.HtDcPeriod(0, UBound(myArray), realData, -10, -10, outReal)

        'Output'
        Array.Reverse(outReal)

        Return outReal

    End Function

    ''' <summary>
    ''' Dominant cycle phase, using the same read, reverse, size and reverse-back sequence as
    ''' DCPeriod.
    ''' </summary>
    Public Shared Function DCPhase(Data As Object)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.CloseDoubleData(Data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim outReal() As Double
        ReDim outReal(UBound(myArray) - TicTacTec.TA.Library.Core.HtDcPhaseLookback())

        oRetCode = TicTacTec.TA.Library.Core.HtDcPhase(0, UBound(myArray), realData, -10, -10, outReal)

        'Output'
        Array.Reverse(outReal)

        Return outReal
    End Function

    ''' <summary>
    ''' Returns in-phase and quadrature components as two columns of equal length.
    ''' </summary>
    Public Shared Function DCPhasor(Data As Object)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.CloseDoubleData(Data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim outInPhase() As Double
        ReDim outInPhase(UBound(myArray) - TicTacTec.TA.Library.Core.HtPhasorLookback())
        Dim outQuadrature() As Double
        ReDim outQuadrature(UBound(myArray) - TicTacTec.TA.Library.Core.HtPhasorLookback())

        oRetCode = TicTacTec.TA.Library.Core.HtPhasor(0, UBound(myArray), realData, -10, -10, outInPhase, outQuadrature)

        'Output'
        Array.Reverse(outInPhase)
        Array.Reverse(outQuadrature)

        ' Both arrays come from the same lookback, so the two columns line up row for row.
        Return Combine2ArraysOutput(outInPhase, outQuadrature)
    End Function

    ''' <summary>
    ''' Returns sine and lead-sine as two columns; the lead-sine column comes from the same HtSine
    ''' call.
    ''' </summary>
    Public Shared Function DCSine(Data As Object)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.CloseDoubleData(Data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim outSine() As Double
        ReDim outSine(UBound(myArray) - TicTacTec.TA.Library.Core.HtSineLookback())
        Dim outLeadSine() As Double
        ReDim outLeadSine(UBound(myArray) - TicTacTec.TA.Library.Core.HtSineLookback())

        oRetCode = TicTacTec.TA.Library.Core.HtSine(0, UBound(myArray), realData, -10, -10, outSine, outLeadSine)

        'Output'
        Array.Reverse(outSine)
        Array.Reverse(outLeadSine)

        Return Combine2ArraysOutput(outSine, outLeadSine)
    End Function

    ''' <summary>
    ''' Trend-versus-cycle flag per row as Integer, where TA-Lib uses 1 for trend and 0 for cycle
    ''' mode.
    ''' </summary>
    Public Shared Function HTTrendMode(Data As Object)

        Dim oRetCode As TicTacTec.TA.Library.Core.RetCode

        Dim myArray As Array = TechnicalCommonMethods.CloseDoubleData(Data)

        Dim realData(myArray.GetUpperBound(0)) As Double
        For i As Integer = 0 To UBound(myArray)
            realData(i) = myArray(i, 0)
        Next
        Array.Reverse(realData)

        Dim out() As Integer
        ' An Integer output array is required because HtTrendMode writes integers, not doubles.
        ReDim out(UBound(myArray) - TicTacTec.TA.Library.Core.HtTrendModeLookback())

        oRetCode = TicTacTec.TA.Library.Core.HtTrendMode(0, UBound(myArray), realData, -10, -10, out)

        'Output'
        Array.Reverse(out)

        Return out
    End Function

#End Region

    ''' <summary>
    ''' Packs two one-dimensional arrays into an n-by-2 Double array that a spreadsheet range can
    ''' display. The row count comes from array1 only.
    ''' </summary>
    Public Shared Function Combine2ArraysOutput(array1 As Array, array2 As Array) As Array

        ' If array2 is shorter, its column is padded with zeros. If it is longer, the second loop
        ' raises an index error.
        Dim filteredData(UBound(array1), 1) As Double


        For i As Integer = 0 To UBound(array1)
            filteredData(i, 0) = array1(i)
        Next
        For i As Integer = 0 To UBound(array2)
            filteredData(i, 1) = array2(i)
        Next

        Return filteredData

    End Function

    ''' <summary>
    ''' Three-column version of Combine2ArraysOutput with the same rule: rows follow array1, shorter
    ''' later arrays leave zeros, and longer ones overflow.
    ''' </summary>
    Public Shared Function Combine3ArraysOutput(array1 As Array, array2 As Array, array3 As Array) As Array

        Dim filteredData(UBound(array1), 2) As Double


        For i As Integer = 0 To UBound(array1)
            filteredData(i, 0) = array1(i)
        Next
        For i As Integer = 0 To UBound(array2)
            filteredData(i, 1) = array2(i)
        Next

        For i As Integer = 0 To UBound(array3)
            filteredData(i, 2) = array3(i)
        Next

        Return filteredData

    End Function



End Class

' Computes oscillator-style technical indicators with the TA-Lib Core routines and returns them as
' Double arrays. Each function pulls data through AnySeriesDoubleData (one column) or
' OHLCDoubleData (columns 0 to 3 read as open, high, low, close) and copies the needed columns
' into flat arrays. It reverses those arrays and calls the matching Core routine. Parameters come
' from fixed defaults when My.Settings.UseDefaultValuesforTech is set, or otherwise from a chain
' of InputBox prompts. Outputs are sized from the routine's lookback, reversed back to the input's
' row order, and then returned or merged through Combine2Arrays or Combine3Arrays; a non-Success
' RetCode is raised as an ArgumentException.
Imports NorriRia.NorriRiaFunctions
Imports NorriRia.MarketData
Imports TicTacTec.TA.Library
Imports System.Web
Imports System.Windows.Forms
Imports AddinExpress
Imports ADXTaskPane
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Returns upper, middle and lower bands for one series; the three bands share one lookback, so
    ''' all three arrays have equal length and reach Combine3Arrays in upper, middle, lower order.
    ''' </summary>
    Public Function BBANDS1()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        ' inData is two-dimensional, so GetUpperBound(0) is the last row index and closePrices
        ' gets one slot per row; only column 0 is read.
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        ' Flips the row order before the calculation; the outputs are flipped again afterward, so
        ' result index 0 lines up with the same end of the data as input index 0.
        Array.Reverse(closePrices)

        Dim timePeriod As Integer
        ' Deviations are held as Integer and widened with CDbl later, so typed fractions are
        ' rounded by CInt: 2.5 becomes 2 and 1.5 becomes 2 under banker's rounding.
        Dim nbDevUp As Integer
        Dim nbDevDown As Integer
        Dim maType As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 5
            nbDevUp = 2
            nbDevDown = 2
            maType = 0
        Else


            ' Cancel or a blank entry returns an empty string that CInt cannot convert, so an
            ' exception escapes before any calculation starts; later prompts are then never shown.
            timePeriod = CInt(InputBox("Time Period", "", 5))
            nbDevUp = CInt(InputBox("NbDevUp", "", 2))
            nbDevDown = CInt(InputBox("NbDevDown", "", 2))
            ' The integer is cast straight to Core.MAType, and the prompt's numbering follows that
            ' enum's order, with 0 as the simple average default.
            maType = CInt(InputBox("MA Type:  Enter 0 for SMA, 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", 0))
        End If


        ' Using UBound minus the lookback as the upper bound gives rows minus lookback elements;
        ' with 50 rows and a lookback of 4 this is outRealUpperBand(45), 46 values, the first
        ' belonging to input index 4.
        Dim outRealUpperBand(UBound(inData) - TicTacTec.TA.Library.Core.BbandsLookback(timePeriod, CDbl(nbDevUp), CDbl(nbDevDown), CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double
        Dim outRealMiddleBand(UBound(inData) - TicTacTec.TA.Library.Core.BbandsLookback(timePeriod, CDbl(nbDevUp), CDbl(nbDevDown), CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double
        Dim outRealLowerBand(UBound(inData) - TicTacTec.TA.Library.Core.BbandsLookback(timePeriod, CDbl(nbDevUp), CDbl(nbDevDown), CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double

        ' Start 0 and end UBound request the whole series; the two -10 literals fill the ByRef
        ' begin-index and element-count slots, so VB passes temporaries and the returned values
        ' are dropped, leaving the array sizing above to fix the count.
        RetCode = TicTacTec.TA.Library.Core.Bbands(0, UBound(inData), closePrices, timePeriod, CDbl(nbDevUp), CDbl(nbDevDown), CType(maType, TicTacTec.TA.Library.Core.MAType), -10, -10, outRealUpperBand, outRealMiddleBand, outRealLowerBand)
        ' Any code other than Success becomes an ArgumentException carrying the code's name, which
        ' is the only error signal the caller gets from the library.
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Bollinger bands could not be calculated: " & RetCode.ToString())
        Array.Reverse(outRealUpperBand)
        Array.Reverse(outRealMiddleBand)
        Array.Reverse(outRealLowerBand)

        Return Combine3Arrays(outRealUpperBand, outRealMiddleBand, outRealLowerBand)
    End Function

    ''' <summary>
    ''' Fast stochastic from high, low and close bars; returns K and D merged by Combine2Arrays, K
    ''' first.
    ''' </summary>
    Public Function stochfast()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = OHLCDoubleData(Nothing, False)
        Dim openPrices(inData.GetUpperBound(0)) As Double
        Dim highPrices(inData.GetUpperBound(0)) As Double
        Dim lowPrices(inData.GetUpperBound(0)) As Double
        Dim closePrices(inData.GetUpperBound(0)) As Double
        ' Four separate loops each copy one column; which array receives which column index is
        ' what makes the open, high, low, close layout hold.
        For int As Integer = 0 To UBound(inData)
            openPrices(int) = inData(int, 0)
        Next
        For int As Integer = 0 To UBound(inData)
            highPrices(int) = inData(int, 1)
        Next
        For int As Integer = 0 To UBound(inData)
            lowPrices(int) = inData(int, 2)
        Next
        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 3)
        Next

        ' All four arrays are reversed together so that each index still refers to the same bar
        ' across high, low and close.
        Array.Reverse(closePrices)
        Array.Reverse(openPrices)
        Array.Reverse(highPrices)
        Array.Reverse(lowPrices)

        Dim fastKPeriod As Integer
        Dim fastDPeriod As Integer
        Dim maType As Integer
        If My.Settings.UseDefaultValuesforTech Then
            fastKPeriod = 5
            fastDPeriod = 3
            maType = 0
        Else
            fastKPeriod = CInt(InputBox("Fast K Period", "", 5))
            fastDPeriod = CInt(InputBox("Slow D Period", "", 3))
            maType = CInt(InputBox("Fast D MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", 0))
        End If

        ' K and D share one lookback, so the two outputs align index for index.
        Dim outFastK(UBound(inData) - TicTacTec.TA.Library.Core.StochFLookback(fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double
        Dim outFastD(UBound(inData) - TicTacTec.TA.Library.Core.StochFLookback(fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double

        ' High, low and close are passed in that order; the library's window for K is fastKPeriod
        ' bars and D smooths K over fastDPeriod with the chosen average.
        RetCode = TicTacTec.TA.Library.Core.StochF(0, UBound(inData), highPrices, lowPrices, closePrices, fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType), -10, -10, outFastK, outFastD)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outFastK)
        Array.Reverse(outFastD)
        ' K comes first and D second in the combined result.
        Return Combine2Arrays(outFastK, outFastD)
    End Function

    ''' <summary>
    ''' Single-output indicator over high, low and close with a default period of 14; the
    ''' one-dimensional result is returned as is rather than combined.
    ''' </summary>
    Public Function WillR()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = OHLCDoubleData(Nothing, False)
        Dim openPrices(inData.GetUpperBound(0)) As Double
        Dim highPrices(inData.GetUpperBound(0)) As Double
        Dim lowPrices(inData.GetUpperBound(0)) As Double
        Dim closePrices(inData.GetUpperBound(0)) As Double
        For int As Integer = 0 To UBound(inData)
            openPrices(int) = inData(int, 0)
        Next
        For int As Integer = 0 To UBound(inData)
            highPrices(int) = inData(int, 1)
        Next
        For int As Integer = 0 To UBound(inData)
            lowPrices(int) = inData(int, 2)
        Next
        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 3)
        Next

        Array.Reverse(closePrices)
        Array.Reverse(openPrices)
        Array.Reverse(highPrices)
        Array.Reverse(lowPrices)

        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 14
        Else
            timePeriod = CInt(InputBox("Time Period", "", 14))
        End If

        ' Output length is rows minus the lookback for timePeriod; the series needs more rows than
        ' that lookback for the array to hold any value.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.WillRLookback(timePeriod)) As Double


        ' Same argument pattern as the other calls: whole range, discarded ByRef count slots, and
        ' a preallocated output.
        RetCode = TicTacTec.TA.Library.Core.WillR(0, UBound(inData), highPrices, lowPrices, closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Oscillator built from three periods over high, low and close, with defaults 7, 14 and 28.
    ''' </summary>
    Public Function UltimateOscillator()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = OHLCDoubleData(Nothing, False)
        Dim openPrices(inData.GetUpperBound(0)) As Double
        Dim highPrices(inData.GetUpperBound(0)) As Double
        Dim lowPrices(inData.GetUpperBound(0)) As Double
        Dim closePrices(inData.GetUpperBound(0)) As Double
        For int As Integer = 0 To UBound(inData)
            openPrices(int) = inData(int, 0)
        Next
        For int As Integer = 0 To UBound(inData)
            highPrices(int) = inData(int, 1)
        Next
        For int As Integer = 0 To UBound(inData)
            lowPrices(int) = inData(int, 2)
        Next
        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 3)
        Next

        Array.Reverse(closePrices)
        Array.Reverse(openPrices)
        Array.Reverse(highPrices)
        Array.Reverse(lowPrices)

        Dim timePeriod1 As Integer
        Dim timePeriod2 As Integer
        Dim timePeriod3 As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod1 = 7
            timePeriod2 = 14
            timePeriod3 = 28
        Else
            ' Three prompts in a row; cancelling or entering non-numeric text at any of them
            ' throws before the lookback is computed.
            timePeriod1 = CInt(InputBox("Time Period 1", "", 7))
            timePeriod2 = CInt(InputBox("Time Period 2", "", 14))
            timePeriod3 = CInt(InputBox("Time Period 3", "", 28))
        End If

        ' The lookback is computed from all three periods together, so changing any one of them
        ' can change the output length.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.UltOscLookback(timePeriod1, timePeriod2, timePeriod3)) As Double

        RetCode = TicTacTec.TA.Library.Core.UltOsc(0, UBound(inData), highPrices, lowPrices, closePrices, timePeriod1, timePeriod2, timePeriod3, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Single-series indicator with a default period of 30, a longer window than the others here,
    ''' so short series run out of rows sooner.
    ''' </summary>
    Public Function TRIX()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)
        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 30
        Else
            timePeriod = CInt(InputBox("Time Period", "", 30))
        End If

        ' With 40 rows, the upper bound is 39 minus the lookback for period 30; the result count
        ' drops as the period grows.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.TrixLookback(timePeriod)) As Double


        RetCode = TicTacTec.TA.Library.Core.Trix(0, UBound(inData), closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Stochastic applied to an RSI of one series; returns K and D merged by Combine2Arrays, K
    ''' first.
    ''' </summary>
    Public Function stochrsi()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)

        Dim timePeriod As Integer
        Dim fastKPeriod As Integer
        Dim fastDPeriod As Integer
        Dim maType As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 14
            fastKPeriod = 15
            fastDPeriod = 3
            maType = 0
        Else
            timePeriod = CInt(InputBox("Time Period", "", 14))
            fastKPeriod = CInt(InputBox("Fast K Period", "", 15))
            fastDPeriod = CInt(InputBox("Fast D Period", "", 3))
            maType = CInt(InputBox("Slow D MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", 0))
        End If

        ' The lookback covers the RSI period and both stochastic periods, so both outputs share
        ' one length.
        Dim outFastK(UBound(inData) - TicTacTec.TA.Library.Core.StochRsiLookback(timePeriod, fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double
        Dim outFastD(UBound(inData) - TicTacTec.TA.Library.Core.StochRsiLookback(timePeriod, fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType))) As Double

        ' The argument order is RSI period, fast K period, fast D period, then the D average type.
        RetCode = TicTacTec.TA.Library.Core.StochRsi(0, UBound(inData), closePrices, timePeriod, fastKPeriod, fastDPeriod, CType(maType, TicTacTec.TA.Library.Core.MAType), -10, -10, outFastK, outFastD)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outFastK)
        Array.Reverse(outFastD)
        Return Combine2Arrays(outFastK, outFastD)
    End Function

    ''' <summary>
    ''' Slow stochastic from high, low and close, taking two averaging choices: one smooths K and
    ''' one produces D, each cast to MAType separately.
    ''' </summary>
    Public Function stoch()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = OHLCDoubleData(Nothing, False)
        Dim openPrices(inData.GetUpperBound(0)) As Double
        Dim highPrices(inData.GetUpperBound(0)) As Double
        Dim lowPrices(inData.GetUpperBound(0)) As Double
        Dim closePrices(inData.GetUpperBound(0)) As Double
        For int As Integer = 0 To UBound(inData)
            openPrices(int) = inData(int, 0)
        Next
        For int As Integer = 0 To UBound(inData)
            highPrices(int) = inData(int, 1)
        Next
        For int As Integer = 0 To UBound(inData)
            lowPrices(int) = inData(int, 2)
        Next
        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 3)
        Next

        Array.Reverse(closePrices)
        Array.Reverse(openPrices)
        Array.Reverse(highPrices)
        Array.Reverse(lowPrices)

        Dim fastKPeriod As Integer
        Dim slowKPeriod As Integer
        Dim slowDPeriod As Integer
        Dim slowKMA As Integer
        Dim slowDMA As Integer
        If My.Settings.UseDefaultValuesforTech Then
            fastKPeriod = 5
            slowKPeriod = 3
            slowDPeriod = 3
            slowKMA = 0
            slowDMA = 0
        Else
            fastKPeriod = CInt(InputBox("Fast Period", "", 5))
            slowKPeriod = CInt(InputBox("Slow Period", "", 3))
            ' Both prompts read "Slow Period"; the first answer sets slowKPeriod and this second
            ' one sets slowDPeriod.
            slowDPeriod = CInt(InputBox("Slow Period", "", 3))
            slowKMA = CInt(InputBox("Slow K MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", 0))
            slowDMA = CInt(InputBox("Slow D MA Type:  Enter 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", 0))
        End If


        ' Lookback arguments follow the same order as the Stoch call below: fast K, slow K with
        ' its type, then slow D with its type.
        Dim outSlowK(UBound(inData) - TicTacTec.TA.Library.Core.StochLookback(fastKPeriod, slowKPeriod, CType(slowKMA, TicTacTec.TA.Library.Core.MAType), slowDPeriod, CType(slowDMA, TicTacTec.TA.Library.Core.MAType))) As Double
        Dim outSlowD(UBound(inData) - TicTacTec.TA.Library.Core.StochLookback(fastKPeriod, slowKPeriod, CType(slowKMA, TicTacTec.TA.Library.Core.MAType), slowDPeriod, CType(slowDMA, TicTacTec.TA.Library.Core.MAType))) As Double

        RetCode = TicTacTec.TA.Library.Core.Stoch(0, UBound(inData), highPrices, lowPrices, closePrices, fastKPeriod, slowKPeriod, CType(slowKMA, TicTacTec.TA.Library.Core.MAType), slowDPeriod, CType(slowDMA, TicTacTec.TA.Library.Core.MAType), -10, -10, outSlowK, outSlowD)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outSlowK)
        Array.Reverse(outSlowD)
        ' Slow K is placed first and slow D second in the combined result.
        Return Combine2Arrays(outSlowK, outSlowD)

    End Function

    ''' <summary>
    ''' Single-series relative strength indicator with a default period of 14, returned as a
    ''' one-dimensional array.
    ''' </summary>
    Public Function RSI()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)
        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 14
        Else
            timePeriod = CInt(InputBox("Time Period", "", 14))
        End If

        ' Output length is rows minus RsiLookback(timePeriod); a larger period shortens the
        ' result.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.RsiLookback(timePeriod)) As Double


        RetCode = TicTacTec.TA.Library.Core.Rsi(0, UBound(inData), closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Rate of change expressed as a ratio times 100; a close of 110 against 100 ten rows earlier
    ''' yields 110.
    ''' </summary>
    Public Function RateOfChanger100()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)

        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 10
        Else
            timePeriod = CInt(InputBox("Time Period", "", 10))
        End If

        ' Output holds rows minus the lookback for timePeriod values, so the first value pairs
        ' with the first row that has a full window behind it.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.RocR100Lookback(timePeriod)) As Double

        RetCode = TicTacTec.TA.Library.Core.RocR100(0, UBound(inData), closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Rate of change as a fraction; 110 against 100 ten rows earlier yields 0.1. RetCode is
    ''' declared after the prompts here, which changes nothing at run time.
    ''' </summary>
    Public Function RateOfChangep()
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)
        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 10
        Else
            timePeriod = CInt(InputBox("Time Period", "", 10))
        End If

        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        ' Sized the same way as the other single-output functions, from the lookback for
        ' timePeriod.
        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.RocPLookback(timePeriod)) As Double

        RetCode = TicTacTec.TA.Library.Core.RocP(0, UBound(inData), closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        Array.Reverse(outReal)
        Return outReal
    End Function

    ''' <summary>
    ''' Rate of change in percent; 110 against 100 ten rows earlier yields 10, matching the 0.1 and
    ''' 110 of the two sibling functions.
    ''' </summary>
    Public Function RateOfChange()
        Dim RetCode As TicTacTec.TA.Library.Core.RetCode
        Dim inData As Array = AnySeriesDoubleData()
        Dim closePrices(inData.GetUpperBound(0)) As Double

        For int As Integer = 0 To UBound(inData)
            closePrices(int) = inData(int, 0)
        Next

        Array.Reverse(closePrices)

        Dim timePeriod As Integer
        If My.Settings.UseDefaultValuesforTech Then
            timePeriod = 10
        Else
            timePeriod = CInt(InputBox("Time Period", "", 10))
        End If


        Dim outReal(UBound(inData) - TicTacTec.TA.Library.Core.RocLookback(timePeriod)) As Double

        RetCode = TicTacTec.TA.Library.Core.Roc(0, UBound(inData), closePrices, timePeriod, -10, -10, outReal)
        If RetCode <> TicTacTec.TA.Library.Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & RetCode.ToString())
        ' Reversing restores the input's row order, so the last result lines up with the last
        ' input row and the rows lost to the lookback fall at the far end.
        Array.Reverse(outReal)
        Return outReal
    End Function


End Class

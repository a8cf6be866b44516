' Computes overlap-study indicators such as moving averages, parabolic SAR, midpoint and midprice
' values, and the MESA adaptive pair, all through the TA-Lib Core routines. Every function follows
' the same path. It reads the selected series with AnySeriesDoubleData or OHLCDoubleData and
' copies the needed columns into one-dimensional Double arrays. It reverses them, then takes
' parameters from fixed defaults or InputBox prompts depending on
' My.Settings.UseDefaultValuesforTech. It sizes the output from the matching Lookback call, runs
' the Core routine over every row, and reverses the result before returning it. The functions
' share no state besides that setting, so they can be called in any order.
#Region "Imports"

Imports TicTacTec.TA.Library
Imports AddinExpress.XL
Imports System.Web
Imports NorriRia.Quotes
Imports MathNet.Numerics.Statistics


#End Region
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "MotionPolt.Momentum Indicators"

    ''' <summary>
    ''' Returns both MAMA and FAMA lines as one object, using only column 0 of the chosen series.
    ''' </summary>
    Function MAMA1() As Object

        ' The source is a two-dimensional array with one row per observation; only its first
        ' column is copied into the flat Double array the TA-Lib call needs.
        Dim myInput As Array = AnySeriesDoubleData()
        ' GetUpperBound(0) is the last row index, so this array has exactly one slot per row.
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        ' Reversing the input before the call and the output after it keeps the result in the same
        ' row order as the source range, while TA-Lib walks the data in the order given.
        Array.Reverse(myInputData)

        Dim FastLimit As Double
        Dim SlowLimit As Double

        If My.Settings.UseDefaultValuesforTech = True Then
            FastLimit = 0.5
            SlowLimit = 0.05
        Else

            ' InputBox returns text that is implicitly converted to Double here, so a non-numeric
            ' entry fails with a conversion exception before any calculation starts.
            FastLimit = InputBox("Fast Limit", "", 0.5)

            SlowLimit = InputBox("Slow Limit", "", 0.05)
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The output holds one value per row minus the lookback, because TA-Lib emits nothing for
        ' the first lookback rows it walks. Both output arrays must be this size or larger, or
        ' Mama would write past their ends.
        Dim OutMAMA(UBound(myInput) - Core.MamaLookback(FastLimit, SlowLimit)) As Double
        Dim OutFama(UBound(myInput) - Core.MamaLookback(FastLimit, SlowLimit)) As Double
        ' Passing 0 and UBound(myInput) asks for every row. outBeginIdx receives the index of the
        ' first input row that produced a value, and outNBElement receives how many values were
        ' written.
        Dim lRetCode As Core.RetCode = Core.Mama(0, UBound(myInput), myInputData, FastLimit, SlowLimit, outBeginIdx, outNBElement, OutMAMA, OutFama)
        ' After this reverse, element 0 pairs with the first source row. The rows TA-Lib could not
        ' fill fall at the far end of the source order, so the result is shorter than the input by
        ' the lookback.
        Array.Reverse(OutMAMA)
        Array.Reverse(OutFama)
        ' Combine2Arrays receives the two equal-length lines so the caller gets a single return
        ' value.
        MAMA1 = Combine2Arrays(OutMAMA, OutFama)
    End Function

    ''' <summary>
    ''' Computes the midprice, the midpoint of highest high and lowest low over the period, from
    ''' OHLC data.
    ''' </summary>
    Function MidpointP1() As Object


        ' OHLCDoubleData is read as four columns; columns 1 and 2 are copied as high and low, and
        ' only those two arrays are handed to MidPrice.
        Dim myInput As Array = OHLCDoubleData(Nothing, False)
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Dim myHighData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myHighData(count) = myInput(count, 1)
        Next
        Dim myLowData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myLowData(count) = myInput(count, 2)
        Next
        Dim myCloseData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myCloseData(count) = myInput(count, 3)
        Next
        ' All four arrays are reversed so the high and low series passed on share the same row
        ' order.
        Array.Reverse(myCloseData)
        Array.Reverse(myInputData)
        Array.Reverse(myHighData)
        Array.Reverse(myLowData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 14

        Else

            ' The text entry is converted to Integer; a period TA-Lib rejects is reported by the
            ' return-code check below rather than here.
            TimePeriod = InputBox("Time Period", "", "14")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' For a period of 14 the lookback is 13, so 100 rows give outReal(99 - 13), 87 elements,
        ' one per row from the 14th onward in TA-Lib's order.
        Dim lookbackTotal = Core.MidPriceLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.MidPrice(0, UBound(myInput), myHighData, myLowData, TimePeriod, outBeginIdx, outNBElement, outReal)
        ' A non-success code becomes an ArgumentException tagged with the period, so the caller
        ' sees the failure instead of an array of zeros.
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        MidpointP1 = outReal
    End Function

    ''' <summary>
    ''' Computes the extended parabolic SAR, which has separate acceleration settings for long and
    ''' short positions, from the high and low columns.
    ''' </summary>
    Function SAREXT1() As Object


        Dim myInput As Array = OHLCDoubleData(Nothing, False)
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Dim myHighData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myHighData(count) = myInput(count, 1)
        Next
        Dim myLowData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myLowData(count) = myInput(count, 2)
        Next
        Dim myCloseData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myCloseData(count) = myInput(count, 3)
        Next
        Array.Reverse(myCloseData)
        Array.Reverse(myInputData)
        Array.Reverse(myHighData)
        Array.Reverse(myLowData)

        Dim StartValue As Double
        Dim OffsetOnReverse As Double
        Dim AccelerationInitLong As Double
        Dim AccelerationLong As Double
        Dim AccelerationMaxLong As Double
        Dim AccelerationInitShort As Double
        Dim AccelerationShort As Double
        Dim AccelerationMaxShort As Double

        ' The defaults use an initial long acceleration of 0 and every other acceleration at 0.2;
        ' with start value and reverse offset at 0, TA-Lib chooses the starting direction itself.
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

            StartValue = InputBox("StartValue", "", "0")

            OffsetOnReverse = InputBox("OffsetOnReverse", "", "0")

            AccelerationInitLong = InputBox("AccelerationInitLong", "", "0")

            AccelerationLong = InputBox("AccelerationLong", "", 0.2)

            AccelerationMaxLong = InputBox("AccelerationMaxLong", "", 0.2)

            AccelerationInitShort = InputBox("AccelerationInitShort", "", 0.2)

            AccelerationShort = InputBox("AccelerationShort", "", 0.2)

            AccelerationMaxShort = InputBox("AccelerationMaxShort", "", 0.2)
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The lookback is computed from the same eight parameters passed to SarExt, so the output
        ' size always matches what that call will produce.
        Dim lookbackTotal = Core.SarExtLookback(StartValue, OffsetOnReverse, AccelerationInitLong, AccelerationLong, AccelerationMaxLong, AccelerationInitShort, AccelerationShort, AccelerationMaxShort)
        Dim outSar(UBound(myInput) - lookbackTotal) As Double
        ' The high and low arrays must be in the same order and the same length, which the shared
        ' reversal above ensures.
        Dim lRetCode As Core.RetCode = Core.SarExt(0, UBound(myInput), myHighData, myLowData, StartValue, OffsetOnReverse, AccelerationInitLong, AccelerationLong, AccelerationMaxLong, AccelerationInitShort, AccelerationShort, AccelerationMaxShort, outBeginIdx, outNBElement, outSar)
        Array.Reverse(outSar)
        SAREXT1 = outSar
    End Function

    ''' <summary>
    ''' Computes the standard parabolic SAR from high and low with a single acceleration step and
    ''' cap.
    ''' </summary>
    Function SAR1() As Object
        Dim myInput As Array = OHLCDoubleData(Nothing, False)
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Dim myHighData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myHighData(count) = myInput(count, 1)
        Next
        Dim myLowData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myLowData(count) = myInput(count, 2)
        Next
        Dim myCloseData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myCloseData(count) = myInput(count, 3)
        Next
        Array.Reverse(myCloseData)
        Array.Reverse(myInputData)
        Array.Reverse(myHighData)
        Array.Reverse(myLowData)

        Dim Acceleration As Double
        Dim Maximum As Double

        ' When defaults are used the acceleration step equals the maximum, so the factor is
        ' already at its cap from the first reversal.
        If My.Settings.UseDefaultValuesforTech = True Then
            Acceleration = 0.2
            Maximum = 0.2
        Else

            Acceleration = InputBox("Acceleration", "", 0.2)

            Maximum = InputBox("Maximum", "", 0.2)
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The output array is sized from this lookback; a value smaller than TA-Lib's real
        ' lookback would make Sar write past the end.
        Dim lookbackTotal = Core.SarLookback(Acceleration, Maximum)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Sar(0, UBound(myInput), myHighData, myLowData, Acceleration, Maximum, outBeginIdx, outNBElement, outReal)
        Array.Reverse(outReal)
        SAR1 = outReal
    End Function

    ''' <summary>
    ''' Computes the midpoint of the highest and lowest value of a single series over the period.
    ''' </summary>
    Function Midpoint1() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer
        Dim MAType As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 14
            MAType = 0
        Else

            TimePeriod = InputBox("Time Period", "", "14")

            MAType = InputBox("MA Type:  Enter 0 for SMA, 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", "0")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The lookback here depends only on the period; for 14 it is 13, leaving rows minus 13
        ' output values.
        Dim lookbackTotal = Core.MidPointLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        ' MidPoint takes only the series and period, so the result depends on nothing entered
        ' except the period.
        Dim lRetCode As Core.RetCode = Core.MidPoint(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        Midpoint1 = outReal
    End Function

    ''' <summary>
    ''' Computes a weighted moving average over a single series, defaulting to 30 periods.
    ''' </summary>
    Function WMA1() As Object
        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' With period 30 the lookback is 29, so the first 29 rows in TA-Lib's order get no value.
        Dim lookbackTotal = Core.WmaLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Wma(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        WMA1 = outReal
    End Function

    ''' <summary>
    ''' Computes a triangular moving average, which smooths the series twice, over a single series.
    ''' </summary>
    Function TRIMA1() As Object
        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' TRIMA's lookback is period minus 1, so 30 periods leave rows minus 29 output values even
        ' though the average is built from two passes.
        Dim lookbackTotal = Core.TrimaLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Trima(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        TRIMA1 = outReal
    End Function

    ''' <summary>
    ''' Computes a triple exponential moving average over a single series.
    ''' </summary>
    Function TEMA1() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' TEMA chains three exponential averages, so its lookback is about three times that of one
        ' EMA. With 30 periods, a series needs more than 87 rows before any value exists; with
        ' fewer, the size here is zero or negative and the call fails.
        Dim lookbackTotal = Core.TemaLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Tema(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        TEMA1 = outReal
    End Function

    ''' <summary>
    ''' Computes the T3 moving average, whose smoothing is set by the period and the volume factor
    ''' VFactor.
    ''' </summary>
    Function T31() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer
        Dim VFactor As Double

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 5
            VFactor = 0.7
        Else

            TimePeriod = InputBox("Time Period", "", "5")

            ' VFactor is converted from the text entry to Double; the default 0.7 is the usual T3
            ' setting.
            VFactor = InputBox("VFactor", "", 0.7)
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The lookback depends on the period only, but VFactor is passed so both arguments match
        ' the T3 call below.
        Dim lookbackTotal = Core.T3Lookback(TimePeriod, VFactor)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.T3(0, UBound(myInput), myInputData, TimePeriod, VFactor, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        T31 = outReal
    End Function

    ''' <summary>
    ''' Computes a simple moving average over a single series, defaulting to 30 periods.
    ''' </summary>
    Function SMA1() As Object
        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        Dim lookbackTotal = Core.SmaLookback(TimePeriod)
        ' Example: 100 rows give UBound 99 and a lookback of 29 for 30 periods, so outReal(70)
        ' holds 71 averages. The last one covers rows 70 to 99 in TA-Lib's order.
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Sma(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        SMA1 = outReal
    End Function

    ''' <summary>
    ''' Computes a moving average whose type is chosen by the user from the nine numbered kinds in
    ''' the prompt.
    ''' </summary>
    Function MA1() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer
        Dim MAType As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
            MAType = 0
        Else

            TimePeriod = InputBox("Time Period", "", "30")

            ' The number entered maps onto TA-Lib's moving-average type list in the order the
            ' prompt gives, with 0 for SMA and 8 for T3.
            MAType = InputBox("MA Type:  Enter 0 for SMA, 1 for EMA, 2 for WMA, 3 for DEMA, 4 for TEMA, 5 for TRIMA, 6 for KAMA, 7 for MAMA, 8 for T3", "", "0")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The lookback varies with the chosen type as well as the period. The output size must
        ' therefore come from both values, or it would not match what MovingAverage writes.
        Dim lookbackTotal = Core.MovingAverageLookback(TimePeriod, MAType)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        ' The Integer MAType is converted implicitly to TA-Lib's type enum, so a number outside
        ' the listed range shows up as a non-success return code.
        Dim lRetCode As Core.RetCode = Core.MovingAverage(0, UBound(myInput), myInputData, TimePeriod, MAType, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        MA1 = outReal
    End Function

    ''' <summary>
    ''' Computes Kaufman's adaptive moving average, whose smoothing speeds up or slows down with how
    ''' efficiently the series trends.
    ''' </summary>
    Function KAMA1() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' The lookback grows with the period, so short series with the default 30 produce few or
        ' no values.
        Dim lookbackTotal = Core.KamaLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Kama(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        KAMA1 = outReal
    End Function

    ''' <summary>
    ''' Computes a double exponential moving average over a single series.
    ''' </summary>
    Function DEMA1() As Object


        Dim myInput As Array = AnySeriesDoubleData()
        Dim myInputData(myInput.GetUpperBound(0)) As Double
        For count As Integer = 0 To UBound(myInput, 1)
            myInputData(count) = myInput(count, 0)
        Next
        Array.Reverse(myInputData)

        Dim TimePeriod As Integer

        If My.Settings.UseDefaultValuesforTech = True Then
            TimePeriod = 30
        Else

            TimePeriod = InputBox("Time Period", "", "30")
        End If
        Dim outBeginIdx As Integer
        Dim outNBElement As Integer
        ' DEMA chains two exponential averages, so its lookback is about twice that of one EMA.
        ' The output is correspondingly shorter than the input.
        Dim lookbackTotal = Core.DemaLookback(TimePeriod)
        Dim outReal(UBound(myInput) - lookbackTotal) As Double
        Dim lRetCode As Core.RetCode = Core.Dema(0, UBound(myInput), myInputData, TimePeriod, outBeginIdx, outNBElement, outReal)
        If lRetCode <> Core.RetCode.Success Then Throw New ArgumentException("Time Period: " & lRetCode.ToString())
        Array.Reverse(outReal)
        DEMA1 = outReal
    End Function

#End Region

End Class

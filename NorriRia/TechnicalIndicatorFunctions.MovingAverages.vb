' Computes technical indicators on price series by calling the TA-Lib Core functions from
' TicTacTec.TA.Library. Each method copies one or more columns of the incoming data into Double
' arrays and reverses them. It then sizes an output array from the matching Core lookback
' function, calls the indicator, and reverses the result back. Because both sides are reversed,
' result element k lines up with input row k, and the result is shorter than the input by the
' lookback. Every method that takes parameters first reads My.Settings.UseDefaultValuesforTech,
' and when it is set, fixed defaults replace the caller's arguments. OHLC methods read columns
' open, high, low, close, and single-series methods read column 0 of the array from
' AnySeriesDoubleData.
Imports TicTacTec.TA.Library

Partial Public Class TechnicalIndicatorFunctions


    ''' <summary>
    ''' Returns the library's candlestick code for each row: nonzero where a doji star is found and
    ''' 0 elsewhere.
    ''' </summary>
    Public Shared Function DojiStar(ByVal Data As Object) As Object
        Dim Data1 As Array = TechnicalCommonMethods.OHLCDoubleData(Data)

        ' Each column is copied into its own one-dimensional array because the library takes open,
        ' high, low and close as separate arrays.
        Dim open(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            open(Count) = Data1(Count, 0)
        Next
        Dim high(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            high(Count) = Data1(Count, 1)
        Next
        Dim low(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            low(Count) = Data1(Count, 2)
        Next
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 3)
        Next
        ' All four arrays are reversed together so each bar keeps its own open, high, low and
        ' close at the same index in the library's order.
        Array.Reverse(close)
        Array.Reverse(open)
        Array.Reverse(high)
        Array.Reverse(low)

        ' Output length is the row count minus the lookback L, so 20 rows (UBound 19) give 20 - L
        ' codes; if the row count equals L, outsize is 0 and the result is an empty array.
        Dim outsize As Integer = UBound(Data1, 1) - Core.CdlDojiStarLookback + 1
        Dim out_beg As Integer = -10
        Dim out_size As Integer = -10
        Dim outcome(outsize - 1) As Integer
        Dim returnCode As Core.RetCode
        ' The whole range 0 to UBound is processed; out_beg and out_size receive where the
        ' library's output starts and how many values it wrote, and returnCode is not inspected.
        returnCode = Core.CdlDojiStar(0, UBound(Data1, 1), open, high, low, close, out_beg, out_size, outcome)
        ' Library output 0 belongs to reversed row L, which is original row N-1-L, and the last
        ' output belongs to original row 0; flipping the array puts the value for original row 0
        ' at index 0.
        Array.Reverse(outcome)
        Return outcome
    End Function
    ''' <summary>
    ''' Columns are open, high, low, close, the layout DojiStar reads; columns 1 and 2 are read. Each
    ''' value is (H + L) / 2, so H=12 and L=8 give 10.
    ''' </summary>
    Public Shared Function MedianPrice(ByVal Data As Object) As Object
        Dim Data1 As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            high(Count) = Data1(Count, 1)
        Next

        Dim low(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            low(Count) = Data1(Count, 2)
        Next

        Array.Reverse(high)
        Array.Reverse(low)
        ' This price transform has no lookback in the library, so outsize equals the row count and
        ' every row gets a value.
        Dim outsize As Integer = UBound(Data1, 1) - Core.MedPriceLookback + 1
        Dim out_beg As Integer = -10, out_size As Integer = -10
        Dim outreal(outsize - 1) As Double
        Dim returnCode As Core.RetCode
        returnCode = Core.MedPrice(0, UBound(Data1, 1), high, low, out_beg, out_size, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Columns are open, high, low, close; columns 1 to 3 are read. Each value is (H + L + 2C) / 4,
    ''' so H=12, L=8, C=11 give (12 + 8 + 22) / 4 = 10.5.
    ''' </summary>
    Public Shared Function WeightedPrice(ByVal Data As Object) As Object
        Dim Data1 As Array = TechnicalCommonMethods.OHLCDoubleData(Data)
        Dim high(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            high(Count) = Data1(Count, 1)
        Next

        Dim low(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            low(Count) = Data1(Count, 2)
        Next
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 3)
        Next

        Array.Reverse(close)
        Array.Reverse(high)
        Array.Reverse(low)
        ' As with MedianPrice, the lookback is zero, so the result has one value per input row.
        Dim outsize As Integer = UBound(Data1, 1) - Core.WclPriceLookback + 1
        Dim out_beg As Integer = -10, out_size As Integer = -10
        Dim outreal(outsize - 1) As Double
        Dim returnCode As Core.RetCode
        returnCode = Core.WclPrice(0, UBound(Data1, 1), high, low, close, out_beg, out_size, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Accepts either a one-dimensional Double() or an array whose column 0 holds the values; Data1
    ''' is late-bound, so GetUpperBound and UBound work on either shape.
    ''' </summary>
    Public Shared Function SMA(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Object = Data
        Dim close(Data1.GetUpperBound(0)) As Double
        ' A flat Double() is copied whole; any other array is read row by row from column 0, so it
        ' needs a second dimension.
        If TypeOf Data1 Is Double() Then
            Array.Copy(Data1, close, Data1.Length)
        Else
            For Count = 0 To UBound(Data1, 1)
                close(Count) = Data1(Count, 0)
            Next
        End If
        Array.Reverse(close)
        Dim intPeriods As Integer
        ' When the setting is on, the period is fixed at 14 and Days is ignored.
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 14
        Else
            intPeriods = Days
        End If
        ' With 20 values and period 14, SmaLookback is 13, so outsize = 19 - 13 + 1 = 7, and after
        ' the final reversal element 0 is the average of original rows 0 to 13.
        Dim outsize As Integer = UBound(Data1, 1) - Core.SmaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        ' The -10 literals stand in for the ByRef begin and count arguments, so the values the
        ' library writes back are not kept.
        returncode = Core.Sma(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        ' Of the methods here, only SMA checks the return code; any result other than Success,
        ' such as one caused by an invalid period, becomes an ArgumentException naming the code.
        If returncode <> Core.RetCode.Success Then
            Throw New ArgumentException("SMA could not be calculated: " & returncode.ToString())
        End If
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Chande momentum over the closes in column 0, with a default period of 14; results lie
    ''' between -100 and 100.
    ''' </summary>
    Public Shared Function ChandeMomentumIndicator(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intDays As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intDays = 14
        Else
            intDays = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.CmoLookback(intDays) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Cmo(0, UBound(Data1, 1), close, intDays, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Uses the library's ratio form with a default period of 10: row k's close divided by the
    ''' close at row k + intDays, so 110 over 100 gives 1.1, not a percentage; the lookback equals
    ''' intDays.
    ''' </summary>
    Public Shared Function RateOfChanger(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intDays As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intDays = 10
        Else
            intDays = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.RocRLookback(intDays) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.RocR(0, UBound(Data1, 1), close, intDays, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Like SMA, takes a flat Double() directly, while other inputs go through AnySeriesDoubleData
    ''' and column 0; the close array, outsize and the end index all come from the first dimension
    ''' of Data itself.
    ''' </summary>
    Public Shared Function EMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim close(Data.GetUpperBound(0)) As Double
        If TypeOf Data Is Double() Then
            Array.Copy(Data, close, Data.Length)
        Else
            Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
            For Count = 0 To UBound(Data1, 1)
                close(Count) = Data1(Count, 0)
            Next
        End If

        Array.Reverse(close)
        Dim intPeriods As Integer
        ' The default period is 30.
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data, 1) - Core.EmaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Ema(0, UBound(Data, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Hilbert transform trendline; it takes no period, so the setting is not consulted and the
    ''' lookback comes from the library alone.
    ''' </summary>
    Public Shared Function HTTrendLine(ByVal Data As Object) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim outsize As Integer = UBound(Data1, 1) - Core.HtTrendlineLookback() + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.HtTrendline(0, UBound(Data1, 1), close, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Returns two series, MAMA and FAMA in the library's output order, joined by
    ''' Combine2ArraysOutput after each is reversed.
    ''' </summary>
    Public Shared Function MAMA1(ByVal Data As Object, ByVal FastLimit As Double, ByVal SlowLimit As Double) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        ' The defaults are a fast limit of 0.5 and a slow limit of 0.05; the Else branch leaves
        ' the arguments as passed.
        If My.Settings.UseDefaultValuesforTech Then
            FastLimit = 0.5
            SlowLimit = 0.05
        Else
            FastLimit = FastLimit
            SlowLimit = SlowLimit
        End If

        Dim outbeg1 As Integer = -10, outnbelement As Integer = -10
        Dim outsize As Integer = UBound(Data1, 1) - Core.MamaLookback(FastLimit, SlowLimit) + 1
        Dim outreal(outsize - 1) As Double
        ' Both outputs share one lookback, so both arrays get the same length and stay aligned row
        ' for row.
        Dim outreal1(outsize - 1) As Double
        Dim returncode As Core.RetCode
        ' Here named variables receive the begin index and count, though they are not read
        ' afterwards.
        returncode = Core.Mama(0, UBound(Data1, 1), close, FastLimit, SlowLimit, outbeg1, outnbelement, outreal, outreal1)
        Array.Reverse(outreal)
        Array.Reverse(outreal1)
        Return TechnicalIndicatorFunctions.Combine2ArraysOutput(outreal, outreal1)

    End Function

    ''' <summary>
    ''' Each value is (highest + lowest) / 2 over the last intPeriods values, so a window with a max
    ''' of 12 and a min of 8 gives 10; the default period is 14.
    ''' </summary>
    Public Shared Function Midpoint1(ByVal Data As Object, ByVal Days As Integer, ByVal MAType As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 14
            MAType = 0
        Else
            intPeriods = Days
            MAType = MAType
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.MidPointLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.MidPoint(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function

    ''' <summary>
    ''' Linear weights give the latest value in library order a weight of intPeriods, so values 1,
    ''' 2, 3 with period 3 give (1 + 4 + 9) / 6 ≈ 2.33; the default period is 30.
    ''' </summary>
    Public Shared Function WMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.WmaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Wma(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Triangular average, an average of averages that weights the middle of the window most; the
    ''' default period is 30.
    ''' </summary>
    Public Shared Function TRIMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.TrimaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Trima(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Computes 3·EMA − 3·EMA(EMA) + EMA(EMA(EMA)); the three chained EMAs triple one EMA's
    ''' lookback, giving 87 for period 30 when the unstable period is zero, so 88 rows yield one
    ''' value.
    ''' </summary>
    Public Shared Function TEMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.TemaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Tema(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function

    ''' <summary>
    ''' Defaults are period 5 and volume factor 0.7; T3 chains six EMAs, so the lookback is 6 × 4 =
    ''' 24 for period 5 when the unstable period is zero.
    ''' </summary>
    Public Shared Function T31(ByVal Data As Object, ByVal Days As Integer, ByVal VFactor As Double) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 5
            VFactor = 0.7
        Else
            intPeriods = Days
            VFactor = VFactor
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.T3Lookback(intPeriods, VFactor) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.T3(0, UBound(Data1, 1), close, intPeriods, VFactor, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function

    ''' <summary>
    ''' Generic moving average whose kind is chosen by MAType, passed as an integer to the library's
    ''' type parameter; the default path forces 0, the simple average, with period 30.
    ''' </summary>
    Public Shared Function MA1(ByVal Data As Object, ByVal Days As Integer, ByVal MAType As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim inReal(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            inReal(Count) = Data1(Count, 0)
        Next
        Array.Reverse(inReal)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
            MAType = 0
        Else
            intPeriods = Days
            MAType = MAType
        End If
        ' The lookback depends on both period and type, so outsize must come from
        ' MovingAverageLookback with the same pair later passed to MovingAverage.
        Dim outsize As Integer = UBound(Data1, 1) - Core.MovingAverageLookback(intPeriods, MAType) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.MovingAverage(0, UBound(Data1, 1), inReal, intPeriods, MAType, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Kaufman adaptive average over intPeriods values, with a default period of 30.
    ''' </summary>
    Public Shared Function KAMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.KamaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Kama(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function
    ''' <summary>
    ''' Computes 2·EMA − EMA(EMA); the lookback is twice one EMA's, 58 for period 30 when the
    ''' unstable period is zero, so at least 59 rows are needed for one value.
    ''' </summary>
    Public Shared Function DEMA1(ByVal Data As Object, ByVal Days As Integer) As Object
        Dim Data1 As Array = TechnicalCommonMethods.AnySeriesDoubleData(Data)
        Dim close(Data1.GetUpperBound(0)) As Double
        For Count = 0 To UBound(Data1, 1)
            close(Count) = Data1(Count, 0)
        Next
        Array.Reverse(close)
        Dim intPeriods As Integer
        If My.Settings.UseDefaultValuesforTech Then
            intPeriods = 30
        Else
            intPeriods = Days
        End If
        Dim outsize As Integer = UBound(Data1, 1) - Core.DemaLookback(intPeriods) + 1
        Dim outreal(outsize - 1) As Double
        Dim returncode As Core.RetCode
        returncode = Core.Dema(0, UBound(Data1, 1), close, intPeriods, -10, -10, outreal)
        Array.Reverse(outreal)
        Return outreal
    End Function

End Class

' Provides worksheet functions for option Greeks, earnings-report lookup, a simple moving average
' and a Black-Scholes price. Each opt_ Greek function runs the same pipeline: check the license,
' parse the option-type text, replace a zero rate with 0.045, call
' OptionGreeksCalculator.CalculateOptionGreek, convert the result with GetNumericValue, then turn
' it into text with FormatGreek. The moving average reads its series from a configured sheet range
' or from the passed data, depending on My.Settings.MultiMode. It runs TA-Lib's Core.Sma on the
' series in reverse order. SetupEnvForSingle writes the settings flags that SMA1 and
' AnySeriesDoubleData read later.
Imports System.Globalization
Imports System.Math
Imports AddinExpress.MSO
Imports TicTacTec.TA.Library
Imports NorriRia.Utilities.Extensions

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        '---------------------------------------------------
        'FUNCTIONS
        '---------------------------------------------------

        Public Shared Function opt_EarningsReportTime(ByVal Symbol As String)
            ' The license check comes before any input handling, so without a valid license no
            ' request is built and the shared msg value is returned.
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' A null or empty symbol is rejected here, before it can be concatenated into the
                ' request path.
                If String.IsNullOrEmpty(Symbol) Then
                    Return "Symbol parameter cannot be empty"
                End If
                ' The symbol is trimmed and upper-cased, so " aapl " and "AAPL" request the same
                ' path: the configured base URL plus "earningsReportTime/" plus the symbol.
                Dim s As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "earningsReportTime/" & Symbol.Trim.ToUpper, True, True)
                Return GeneralFunctions.FormatResult(s)
            Catch ex As Exception
                ' Any failure in the download or in FormatResult becomes the cell text "NA"
                ' instead of an exception reaching Excel.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This is the only Greek function with a declared String return type. The others return
        ''' Object, but every path in all of them yields a string.
        ''' </summary>
        Public Shared Function opt_Delta(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045) As String
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            ' Debug: Output input optionType
            Console.WriteLine($"Input optionType: '{optionType}'")

            ' First, attempt to parse the string into the enum
            Dim type As Utilities.OptionSymbols.OptionSymbolType
            Try
                ' If the text does not parse, the function returns a readable message rather than
                ' "NA". Exceptions thrown by the parse are caught below and give "NA".
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                ' Debug: Output the converted Enum name
                Dim enumString = type.ToString()
                ' These Console lines only trace the parsed type and do not affect the result.
                Console.WriteLine($"type.ToString result: '{enumString}'")

                ' Debug: Output the first letter of the option type
                Console.WriteLine($"otype(0): '{enumString(0)}'")

                ' Zero means "use the default", so a caller can never request a true zero rate.
                ' For example, an explicit 0 becomes 0.045.
                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                ' Only the first character of the enum member's name reaches the calculator. A
                ' member named Call, for example, would be passed as 'C'.
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.Delta)
                ' GetNumericValue turns the calculator's result into a Double before formatting. A
                ' NaN or infinite value is shown as "N/A", which differs from the "NA" returned on
                ' exceptions.
                Return FormatGreek(GetNumericValue(result), OptionGreeksCalculator.GreekType.Delta)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Non-finite values are handled first. Then magnitudes below 0.0001 are replaced with
        ''' markers for every type except IntrinsicValue, so the sign is lost. For example, 0.00005
        ''' gives "&lt; 0.0001" and -0.000003 gives "~0.0000".
        ''' </summary>
        Public Shared Function FormatGreek(ByVal value As Double, ByVal greekType As OptionGreeksCalculator.GreekType) As String
            If Double.IsNaN(value) OrElse Double.IsInfinity(value) Then
                Return "N/A"
            End If

            ' ImpliedVolatility also goes through this check, so an IV of 0.00005 shows "< 0.0001"
            ' rather than a percentage.
            If Math.Abs(value) < 0.0001 AndAlso greekType <> OptionGreeksCalculator.GreekType.IntrinsicValue Then
                If Math.Abs(value) < 0.00001 Then
                    Return "~0.0000"
                Else
                    Return "< 0.0001"
                End If
            End If

            ' Fixed-point formats follow the current thread culture for the decimal separator.
            ' Gamma gets five decimals and IV is scaled to percent, so 0.2534 becomes "25.34%".
            ' IntrinsicValue and any other type fall through to four decimals.
            Select Case greekType
                Case OptionGreeksCalculator.GreekType.Delta
                    Return value.ToString("F4")
                Case OptionGreeksCalculator.GreekType.Gamma
                    Return value.ToString("F5")
                Case OptionGreeksCalculator.GreekType.Vega
                    Return value.ToString("F4")
                Case OptionGreeksCalculator.GreekType.Theta
                    Return value.ToString("F4")
                Case OptionGreeksCalculator.GreekType.Rho
                    Return value.ToString("F4")
                Case OptionGreeksCalculator.GreekType.ImpliedVolatility
                    Return (value * 100).ToString("F2") & "%"
                Case Else
                    Return value.ToString("F4")  ' Default format
            End Select
        End Function

        ''' <summary>
        ''' Same pipeline as opt_Delta without the console tracing, requesting GreekType.Gamma.
        ''' </summary>
        Public Shared Function opt_Gamma(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045)
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' First, attempt to parse the string into the enum
                Dim type As Utilities.OptionSymbols.OptionSymbolType
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                Dim enumString = type.ToString()
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.Gamma)
                ' numericValue is Object, so the Double is converted late-bound when passed to
                ' FormatGreek. It is then reused to hold the formatted string.
                Dim numericValue As Object = GetNumericValue(result)
                numericValue = FormatGreek(numericValue, OptionGreeksCalculator.GreekType.Gamma)
                Return numericValue
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same pipeline, requesting GreekType.Vega and formatted to four decimals.
        ''' </summary>
        Public Shared Function opt_Vega(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045)
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' First, attempt to parse the string into the enum
                Dim type As Utilities.OptionSymbols.OptionSymbolType
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                Dim enumString = type.ToString()
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.Vega)
                Dim numericValue As Object = GetNumericValue(result)
                numericValue = FormatGreek(numericValue, OptionGreeksCalculator.GreekType.Vega)
                Return numericValue
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same pipeline, requesting GreekType.Theta and formatted to four decimals.
        ''' </summary>
        Public Shared Function opt_Theta(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045)
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' First, attempt to parse the string into the enum
                Dim type As Utilities.OptionSymbols.OptionSymbolType
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                Dim enumString = type.ToString()
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.Theta)
                Dim numericValue As Object = GetNumericValue(result)
                numericValue = FormatGreek(numericValue, OptionGreeksCalculator.GreekType.Theta)
                Return numericValue
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same pipeline, requesting GreekType.Rho and formatted to four decimals.
        ''' </summary>
        Public Shared Function opt_Rho(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045)
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' First, attempt to parse the string into the enum
                Dim type As Utilities.OptionSymbols.OptionSymbolType
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                Dim enumString = type.ToString()
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.Rho)
                Dim numericValue As Object = GetNumericValue(result)
                numericValue = FormatGreek(numericValue, OptionGreeksCalculator.GreekType.Rho)
                Return numericValue
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same pipeline, requesting GreekType.ImpliedVolatility. The result comes back as a
        ''' percentage string unless it is tiny or non-finite.
        ''' </summary>
        Public Shared Function opt_ImpliedVolatility(ByVal currentStockPrice As Double, ByVal marketOptionPrice As Double, ByVal expiryDate As Date, ByVal optionType As String, ByVal strikePrice As Double, Optional ByVal riskFreeRate As Double = 0.045)
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' First, attempt to parse the string into the enum
                Dim type As Utilities.OptionSymbols.OptionSymbolType
                If Not optionType.TryParseToOptionSymbolType(type) Then
                    Return "Invalid option type. Please specify 'Call' or 'Put'."
                End If

                If riskFreeRate = 0 Then
                    riskFreeRate = 0.045
                End If

                Dim enumString = type.ToString()
                Dim result = OptionGreeksCalculator.CalculateOptionGreek(currentStockPrice, marketOptionPrice, expiryDate, enumString(0), strikePrice, riskFreeRate, OptionGreeksCalculator.GreekType.ImpliedVolatility)
                Dim numericValue As Object = GetNumericValue(result)
                numericValue = FormatGreek(numericValue, OptionGreeksCalculator.GreekType.ImpliedVolatility)
                Return numericValue
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' ParseExact with the invariant culture requires the text to match dateFormat exactly. It
        ''' throws FormatException on any mismatch instead of returning a default date.
        ''' </summary>
        Private Shared Function ConvertStringToDate(ByVal stringDate As String, ByVal dateFormat As String) As Date
            Dim convertedDate As Date = Date.ParseExact(stringDate, dateFormat, CultureInfo.InvariantCulture)
            Return convertedDate
        End Function

        ''' <summary>
        ''' Nine members backed by consecutive integers 0 through 8.
        ''' </summary>
        Public Enum OptionSymbolFormat As Integer
            cs = 0
            es = 1
            yf = 2
            qm = 3
            ts = 4
            et = 5
            ms = 6
            fd = 7
            tw = 8
        End Enum

    End Class

    ''' <summary>
    ''' Builds a simple moving average on top of TA-Lib, with the input source and period chosen by
    ''' persisted My.Settings flags.
    ''' </summary>
    Public Class SimpleMovinAverage
        ''' <summary>
        ''' This selects single mode, so AnySeriesDoubleData uses the passed data, and it makes SMA1
        ''' honour its Days argument. Save persists the flags, so they stay in effect for later
        ''' calls and sessions.
        ''' </summary>
        Public Shared Sub SetupEnvForSingle()
            My.Settings.PlaceHeadersOnTechResults = True
            My.Settings.MultiMode = False

            My.Settings.UseDefaultValuesforTech = False

            My.Settings.Save()

        End Sub

        ''' <summary>
        ''' Copies the first column of the returned two-dimensional array into a zero-based vector.
        ''' It runs the SMA on the reversed vector and then reverses the output. As a result,
        ''' output(j) averages input(j) through input(j+Interval-1), and the last Interval-1 inputs
        ''' have no output. For example, with 10 values and Days=3 the lookback is 2 and 8 averages
        ''' are returned.
        ''' </summary>
        Public Shared Function SMA1(ByVal Days As Integer, ByVal Data As Object)

            Dim MyRange As System.Array = AnySeriesDoubleData(Data)
            Dim MyArray(MyRange.GetLength(0) - 1) As Double

            'copying data
            For i As Integer = 0 To UBound(MyArray)
                ' The source is indexed from its own lower bounds, so both 0-based and Excel's
                ' 1-based arrays are read correctly.
                MyArray(i) = MyRange.GetValue(i + MyRange.GetLowerBound(0), MyRange.GetLowerBound(1))
            Next

            Array.Reverse(MyArray)

            Dim Interval As Integer

            ' When this flag is set, the period is forced to 14 and Days is ignored.
            If My.Settings.UseDefaultValuesforTech Then
                Interval = 14
            Else
                Interval = Days
            End If


            ' The output length equals the input count minus the lookback, which assumes at least
            ' Interval values. For example, UBound 9 minus lookback 2 gives upper bound 7, which
            ' is 8 slots.
            Dim OutArray(UBound(MyArray) - Core.SmaLookback(Interval)) As Double
            ' The -10 literals fill the ByRef outBegIdx and outNbElement parameters, so TA-Lib's
            ' reported start index and count are discarded.
            Dim res = Core.Sma(0, UBound(MyArray), MyArray, Interval, -10, -10,
                           OutArray)
            ' Any non-success TA-Lib code surfaces as an ArgumentException carrying the code's
            ' name.
            If res <> Core.RetCode.Success Then Throw New ArgumentException("SMA could not be calculated: " & res.ToString())

            Array.Reverse(OutArray)
            Return OutArray
        End Function

        ''' <summary>
        ''' Returns the raw Object array without changing it. The discarded Double copy below still
        ''' acts as a check, because Array.Copy throws if any element is not a boxed Double.
        ''' </summary>
        Public Shared Function AnySeriesDoubleData(ByVal Data As Object) As System.Array
            Dim xlapp As Microsoft.Office.Interop.Excel._Application
            xlapp = AddinModule.CurrentInstance.ExcelApp

            Dim MyRange As Object

            If My.Settings.MultiMode Then
                Dim myrangereference As String = My.Settings.OHLCDataRange

                ' MultiMode ignores the Data argument entirely and takes the fourth column of the
                ' range named in OHLCDataRange on the configured sheet.
                MyRange = xlapp.Sheets(My.Settings.DataSheetName).Range(myrangereference).Columns(4).Value
            Else

                'mode single
                MyRange = Data

                ' In single mode, validation failures become a generic exception, which stops SMA1
                ' before it does any computation.
                If InputCheckASeries(MyRange) = False Then
                    Throw New Exception("Incorrect inputs. Try again.")
                Else

                    MyRange = MyRange
                End If

            End If

            Dim results3 = MyRange

            Dim MyRange2 As Object(,)
            ' This assignment needs a two-dimensional Object array, which is what a multi-cell
            ' Excel range value supplies.
            MyRange2 = results3
            Dim MyNewArray(MyRange2.GetUpperBound(0), MyRange2.GetUpperBound(1)) As Double
            Array.Copy(MyRange2, MyNewArray, MyRange2.Length)

            Return results3

        End Function

        ''' <summary>
        ''' Returns False rather than throwing when the input is short, non-numeric or lacks a
        ''' Length member. Only the short case also shows a message box.
        ''' </summary>
        Public Shared Function InputCheckASeries(ByVal MyRange As Object) As Boolean
            Dim MyRange1 As Object
            MyRange1 = MyRange

            Try
                ' Length counts every element, not rows. A 4-column, 4-row block has 16 elements
                ' and passes, while a 14-row single column fails.
                If MyRange1.length < 15 Then
                    MsgBox("Selected data is very less, more appropriate data needed.", MsgBoxStyle.Exclamation, "NorriRia")
                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            ' The target array is zero-based but reuses the source's upper bounds, so it is at
            ' least as large as the source.
            Dim MyRange2(MyRange1.GetUpperBound(0), MyRange1.GetUpperBound(1)) As Double


            Try
                ' assuming it a simple series

                Array.Copy(MyRange1, MyRange2, MyRange1.Length)

            Catch ex As Exception
                Return False
            End Try

            Array.Copy(MyRange1, MyRange2, MyRange1.Length)
            ' Accepts only when the second-dimension upper bound plus one equals 1 or 4. For
            ' example, a zero-based N-by-1 array has upper bound 0, which gives 1 and is accepted.
            If UBound(MyRange2, 2) + 1 = 4 Or UBound(MyRange2, 2) + 1 = 1 Then
                Return True
            Else
                Return False
            End If
        End Function

    End Class

    ''' <summary>
    ''' Closed-form Black-Scholes price for a European option without dividends, using the
    ''' polynomial normal CDF below.
    ''' </summary>
    Public Class BlackSholes

        ''' <summary>
        ''' The flag must be exactly lowercase "c" or "p"; anything else returns 0. A T or v of zero
        ''' makes d1 divide by zero and produce an infinite or NaN price. Example: S=100, X=100,
        ''' T=1, r=0.05, v=0.2 gives d1=0.35 and d2=0.15, so the call price is about 63.68 minus
        ''' 53.23, roughly 10.45.
        ''' </summary>
        Public Shared Function FairPrice(ByVal CallPutFlag As String, ByVal S As Double, ByVal X As Double, ByVal T As Double, ByVal r As Double, ByVal v As Double) As Double
            Dim d1 As Double = 0.0
            Dim d2 As Double = 0.0
            Dim BlackScholes As Double = 0.0
            d1 = (Log(S / X) + (r + v * v / 2.0) * T) / (v * Sqrt(T))
            d2 = d1 - v * Sqrt(T)
            If CallPutFlag = "c" Then
                BlackScholes = S * CND(d1) - X * Exp(-r * T) * CND(d2)
            ElseIf CallPutFlag = "p" Then
                BlackScholes = X * Exp(-r * T) * CND(-d2) - S * CND(-d1)
            End If
            Return BlackScholes
        End Function

        ''' <summary>
        ''' Approximates the standard normal CDF with a fifth-degree polynomial in
        ''' K=1/(1+0.2316419·|x|). Negative inputs are mirrored using N(-x)=1-N(x). For example, at
        ''' x=0, K=1 and the coefficients sum to about 1.2533; times 1/sqrt(2π) that gives 0.5, so
        ''' the function returns 0.5.
        ''' </summary>
        Public Shared Function CND(ByVal X As Double) As Double
            Dim L As Double = 0.0
            Dim K As Double = 0.0
            Dim dCND As Double = 0.0
            L = Abs(X)
            K = 1.0 / (1.0 + 0.2316419 * L)
            ' PI is printed and parsed with the current culture on both sides, so the decimal
            ' separator survives the round trip.
            dCND = 1.0 - 1.0 / Sqrt(2 * Convert.ToDouble(Math.PI.ToString())) * Exp(-L * L / 2.0) * (0.31938153 * K + -0.356563782 * K * K + 1.781477937 * K ^ 3.0 + -1.821255978 * K ^ 4.0 + 1.330274429 * K ^ 5.0)

            If X < 0.0 Then
                Return 1.0 - dCND
            Else
                Return dCND
            End If
        End Function
    End Class

End Class

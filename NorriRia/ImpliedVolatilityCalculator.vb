Friend Module ImpliedVolatilityCalculator

    '' <summary>
    '' Calculate IV
    '' </summary>
    Public Function CalculateImpliedVolatility(currentStockPrice As Double, marketOptionPrice As Double, expiryDate As Date, optionType As Char, strikePrice As Double, riskFreeRate As Double) As Double
        ' Zero is treated as "not given", so a genuine zero rate is replaced by 4.5%.
        If riskFreeRate = 0 Then
            riskFreeRate = 0.045
        End If

        ' Newton-Raphson starts at 50% volatility.
        Dim initialGuess As Double = 0.5
        Dim impliedVolatility As Double = 0

        impliedVolatility = NewtonRaphsonMethod(
            Function(volatility As Double)
                Return BlackScholesOptionPrice(volatility, currentStockPrice, strikePrice, riskFreeRate, CalculateTimeToExpiry(expiryDate), optionType) - marketOptionPrice
            End Function,
            initialGuess)

        ' The solver returns NaN when it cannot converge or finds no usable slope; callers receive
        ' 0 in that case.
        If Double.IsNaN(impliedVolatility) OrElse Double.IsInfinity(impliedVolatility) Then
            Return 0
        End If

        Return impliedVolatility

    End Function

    Private Function BlackScholesOptionPrice(volatility As Double, stockPrice As Double, strikePrice As Double, riskFreeRate As Double, timeToExpiration As Double, optionType As Char) As Double
        ' Out-of-range inputs yield NaN rather than an exception, and the NaN carries through the
        ' solver.
        If stockPrice <= 0 OrElse strikePrice <= 0 OrElse volatility <= 0 OrElse timeToExpiration < 0 Then
            Return Double.NaN
        End If

        ' Example: S = K = 100, r = 0.05, vol = 0.2, T = 1 gives d1 = 0.07 / 0.2 = 0.35 and d2 =
        ' 0.15.
        Dim d1 As Double = (Math.Log(stockPrice / strikePrice) + (riskFreeRate + 0.5 * Math.Pow(volatility, 2)) * timeToExpiration) / (volatility * Math.Sqrt(timeToExpiration))
        Dim d2 As Double = d1 - volatility * Math.Sqrt(timeToExpiration)

        ' Only upper-case "C" or "P" are accepted; any other character throws ArgumentException.
        Select Case optionType
            Case "C"c
                Return stockPrice * NormalDistributionCDF(d1) - strikePrice * Math.Exp(-riskFreeRate * timeToExpiration) * NormalDistributionCDF(d2)
            Case "P"c
                Return strikePrice * Math.Exp(-riskFreeRate * timeToExpiration) * NormalDistributionCDF(-d2) - stockPrice * NormalDistributionCDF(-d1)
            Case Else
                Throw New ArgumentException("Invalid option type: " & optionType)
        End Select
    End Function

    ''' <summary>
    ''' Calculate a fractional year between now and the option expiry for use in Black
    ''' funcs.
    ''' </summary>
    ''' <param name="expiryDate"></param>
    ''' <remarks>
    ''' When the expiry date is today it is normalised to the last minute (23:59) of the
    ''' day; the fractional difference between now and the expiry is then computed using
    ''' total days between the dates.
    ''' </remarks>
    Public Function CalculateTimeToExpiry(expiryDate As Date) As Double
        Dim now As Date = Date.Now

        ' Normalise expiry date/time.
        Dim expiry As TimeSpan
        ' An expiry of today counts until 23:59 today. Other dates are used as given, so a
        ' date-only value means midnight at the start of that day.
        If expiryDate.Date = now.Date Then
            Dim lastExpiryDateSecond = Date.Parse(now.ToString("yyyy-MM-dd") & " 23:59:00")
            If now > lastExpiryDateSecond Then
                expiry = TimeSpan.Zero
            Else
                expiry = lastExpiryDateSecond - now
            End If
        Else
            expiry = expiryDate - now
        End If

        ' Return fractional expiry period in years.
        Dim tt As Double = Math.Max(0.0, expiry.TotalDays)
        Return tt / 365.0
    End Function

    ''' <summary>
    ''' Calculate the cumulative normal distribution function.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks>Formula adapted from:
    ''' Abramowitz, M. & Stegun, I. A. (Ed.s) (1964). Handbook of Mathematical Functions.
    '''     NY, Dover
    ''' </remarks>
    Public Function NormalDistributionCDF(value As Double) As Double
        ' constants
        Const a1 As Double = 0.254829592
        Const a2 As Double = -0.284496736
        Const a3 As Double = 1.421413741
        Const a4 As Double = -1.453152027
        Const a5 As Double = 1.061405429
        Const p As Double = 0.3275911

        ' Save the sign of x
        Dim sign As Integer = If(value < 0, -1, 1)
        ' Phi(x) = 0.5 * (1 + erf(x / sqrt 2)), and 7.1.26 approximates erf. At x = 0 the
        ' coefficients sum to about 1, so y is about 0 and the result is 0.5.
        value = Math.Abs(value) / Math.Sqrt(2.0)

        ' A&S formula 7.1.26
        Dim t As Double = 1.0 / (1.0 + p * value)
        Dim y As Double = 1.0 - (((((a5 * t + a4) * t) + a3) * t + a2) * t + a1) * t * Math.Exp(-value * value)

        ' The sign uses the symmetry Phi(-x) = 1 - Phi(x).
        Return 0.5 * (1.0 + sign * y)
    End Function

    ''' <summary>
    ''' Use the Newton-Raphson method to solve f(a)
    ''' </summary>
    ''' <param name="functionToSolve">
    ''' Function that takes a Double and returns a Double.
    ''' </param>
    ''' <param name="initialGuess">
    ''' An initial guessed value.
    ''' </param>
    Private Function NewtonRaphsonMethod(functionToSolve As Func(Of Double, Double), initialGuess As Double) As Double
        Dim a As Double = initialGuess

        ' initialGuess is too low or too high.
        If a <= 0.0 Then
            a = 0.01
        End If
        If a > 3.0 Then
            a = 3.0
        End If

        Dim lastA As Double
        Dim i As Integer = 1
        Do
            lastA = a

            ' Calculate an approximation to the derivative of f(x) at the guessed volatility.
            Dim derivativeA As Double = CalculateDerivative(functionToSolve, a)

            ' Check if derivative is too small.
            If Math.Abs(derivativeA) <= 0.000001 Then
                Console.WriteLine($"Warning: Small derivative {derivativeA} at volatility {a * 100:F1}%")
                ' Try a different starting point
                a = a + 0.1
                If a > 3.0 Then
                    a = lastA - 0.1
                    If a <= 0.0 Then
                        ' Can't find a valid derivative
                        Console.WriteLine("Cannot find valid derivative, returning NaN")
                        Return Double.NaN
                    End If
                End If
            Else
                ' Evaluate f(x) at the guessed volatility.
                Dim y As Double = functionToSolve.Invoke(a)

                ' Calculate a more accurate guess using Newton-Raphson.
                Dim adjustment As Double = y / derivativeA

                ' Limit adjustment to prevent wild jumps
                If Math.Abs(adjustment) > 1.0 Then
                    adjustment = Math.Sign(adjustment) * 1.0
                End If

                a = a - adjustment

                ' Bound the volatility estimate
                If a <= 0.0 Then a = 0.01
                If a > 3.0 Then a = 3.0

                ' Convergence check
                If Math.Abs(a - lastA) < 0.000001 Then
                    ' Held at a bound with a nonzero function value means no root within the bounds.
                    If (a = 0.01 OrElse a = 3.0) AndAlso Math.Abs(y) >= 0.000001 Then
                        Console.WriteLine($"Newton-Raphson held at bound {a * 100:F2}%, returning NaN")
                        Return Double.NaN
                    End If
                    Console.WriteLine($"Newton-Raphson converged to {a * 100:F2}% after {i} iterations")
                    Return a
                End If

                ' Also check if function value is very small (good enough)
                If Math.Abs(y) < 0.000001 Then
                    Console.WriteLine($"Function converged to {a * 100:F2}% after {i} iterations")
                    Return a
                End If

                ' Debug output for the first few iterations
                If i <= 5 Then
                    Console.WriteLine($"Iteration {i}: vol={a * 100:F2}%, func={y:F6}, deriv={derivativeA:F6}")
                End If
            End If

            i += 1

        Loop While i <= 100

        Console.WriteLine($"Newton-Raphson did not converge after {100} iterations. Final guess: {a * 100:F2}%")
        Return Double.NaN
    End Function

    ''' <summary>
    ''' Calculate an approximation to the derivative of f(x) at x = atPoint.
    ''' </summary>
    ''' <param name="functionToSolve">
    ''' The function to differentiate.
    ''' </param>
    ''' <param name="atPoint">
    ''' The approximate the derivative at atPoint.
    ''' </param>
    ''' <remarks>
    ''' The approximation to f'(x) is given by:
    ''' f'(x) ≈ [f(x + e) - f(x - e)] / 2e
    ''' where:
    '''      e is an extremely small value.
    '''      f(x) is the function to differentiate.
    ''' </remarks>
    Private Function CalculateDerivative(functionToSolve As Func(Of Double, Double), atPoint As Double) As Double
        ' Try different epsilon values for better numerical stability
        Dim epsilons() As Double = {0.00001, 0.0001, 1.0000000000000002E-06}

        ' Central differences are tried with steps of 1e-5, then 1e-4, then about 1e-6; the first
        ' step giving distinct values is used. The fallback of 1e-7 is below the solver's 1e-6
        ' threshold, so it is treated as a flat slope.
        For Each epsilon In epsilons
            Dim point1 As Double = atPoint + epsilon
            Dim point2 As Double = atPoint - epsilon

            Dim y1 As Double = functionToSolve.Invoke(point1)
            Dim y2 As Double = functionToSolve.Invoke(point2)

            ' Use this epsilon only if it gives a nonzero difference
            If y1 <> y2 Then
                Return (y1 - y2) / (2.0 * epsilon)
            End If
        Next

        ' If all attempts failed, return a small positive value instead of zero
        Return 0.0000001
    End Function
End Module

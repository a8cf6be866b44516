''' <summary>
''' Computes a single option Greek from a market price. CalculateOptionGreek gets time to expiry
''' from CalculateTimeToExpiry and implied volatility from CalculateImpliedVolatility, then derives
''' d1 and d2, and CalculateGreekValue dispatches on GreekType to a private formula. An uppercase
''' 'C' selects a call, and any other character is treated as a put. Theta is divided by 365 to give
''' a per-day figure, while Rho and Vega are divided by 100 to give a change per percentage point.
''' IntrinsicValue, zero volatility for Theta or Vega, NaN, Infinity and any exception all return 0,
''' so a 0 result can also mean failure.
''' </summary>
Module OptionGreeksCalculator

    Public Enum GreekType
        ImpliedVolatility
        Delta
        Theta
        Rho
        Vega
        Gamma
        IntrinsicValue
    End Enum

    Public Function CalculateOptionGreek(currentStockPrice As Double, marketOptionPrice As Double, expiryDate As Date, optionType As Char, strikePrice As Double, riskFreeRate As Double, greek As GreekType) As Double
        Try
            Dim timeToExpiry As Double = CalculateTimeToExpiry(expiryDate)
            Dim impliedVolatility As Double = CalculateImpliedVolatility(currentStockPrice, marketOptionPrice, expiryDate, optionType, strikePrice, riskFreeRate)
            Dim d1 = CalculateD1(currentStockPrice, strikePrice, riskFreeRate, impliedVolatility, timeToExpiry)
            Dim d2 = d1 - impliedVolatility * Math.Sqrt(timeToExpiry)

            Dim greekValue As Double = CalculateGreekValue(greek, currentStockPrice, strikePrice, riskFreeRate, impliedVolatility, timeToExpiry, optionType, d1, d2)

            ' Check for NaN or Infinity
            If Double.IsNaN(greekValue) OrElse Double.IsInfinity(greekValue) Then
                Return 0
            End If

            Return greekValue

        Catch ex As Exception
            Return 0
        End Try
    End Function


    Public Function CalculateGreekValue(greek As GreekType, currentStockPrice As Double, strikePrice As Double, riskFreeRate As Double, impliedVolatility As Double, timeToExpiry As Double, optionType As Char, d1 As Double, d2 As Double) As Double
        Dim greekValue As Double

        Select Case greek
            Case GreekType.ImpliedVolatility
                greekValue = impliedVolatility
            Case GreekType.Delta
                greekValue = CalculateDelta(d1, optionType)
            Case GreekType.Theta
                If impliedVolatility = 0 Then
                    greekValue = 0
                Else
                    greekValue = CalculateTheta(currentStockPrice, strikePrice, riskFreeRate, impliedVolatility, timeToExpiry, optionType)
                End If
            Case GreekType.Rho
                greekValue = CalculateRho(strikePrice, riskFreeRate, timeToExpiry, d2, optionType)
            Case GreekType.Vega
                If impliedVolatility = 0 Then
                    greekValue = 0
                Else
                    greekValue = CalculateVega(currentStockPrice, timeToExpiry, d1)
                End If
            Case GreekType.Gamma
                greekValue = CalculateGamma(currentStockPrice, impliedVolatility, timeToExpiry, d1)
            Case Else
                Return 0
        End Select

        ' Check for NaN or Infinity
        If Double.IsNaN(greekValue) Or Double.IsInfinity(greekValue) Then
            Return 0
        End If

        Return greekValue
    End Function

    Private Function CalculateDelta(d1 As Double, optionType As Char) As Double
        Console.WriteLine($"CalculateDelta received: d1={d1}, optionType='{optionType}'")
        Dim delta As Double = 0.0F
        If optionType = "C"c Then ' Call
            delta = NormalDistributionCDF(d1)
        Else ' Put
            delta = NormalDistributionCDF(d1) - 1
        End If

        ' Check for NaN or Infinity
        If Double.IsNaN(delta) OrElse Double.IsInfinity(delta) Then
            Return 0
        End If

        Return delta
    End Function

    Private Function CalculateTheta(stockPrice As Double, strikePrice As Double, riskFreeRate As Double, volatility As Double, timeToExpiry As Double, optionType As Char) As Double
        ' Calculate d1 and d2
        Dim d1 As Double = CalculateD1(stockPrice, strikePrice, riskFreeRate, volatility, timeToExpiry)
        Dim d2 As Double = d1 - volatility * Math.Sqrt(timeToExpiry)

        ' Calculate Theta
        Dim theta As Double
        If optionType = "C"c Then ' Call option
            theta = (-(stockPrice * NormPDF(d1) * volatility) / (2 * Math.Sqrt(timeToExpiry)) - riskFreeRate * strikePrice * Math.Exp(-riskFreeRate * timeToExpiry) * NormalDistributionCDF(d2)) / 365.0#
        Else ' Put option
            theta = (-(stockPrice * NormPDF(d1) * volatility) / (2 * Math.Sqrt(timeToExpiry)) + riskFreeRate * strikePrice * Math.Exp(-riskFreeRate * timeToExpiry) * NormalDistributionCDF(-d2)) / 365.0#
        End If

        Return theta
    End Function

    Private Function CalculateRho(strikePrice As Double, riskFreeRate As Double, timeToExpiry As Double, d2 As Double, optionType As Char) As Double
        If optionType = "C"c Then ' Call option
            Return (strikePrice * timeToExpiry * Math.Exp(-riskFreeRate * timeToExpiry) * NormalDistributionCDF(d2)) / 100.0
        Else ' Put option
            Return (-strikePrice * timeToExpiry * Math.Exp(-riskFreeRate * timeToExpiry) * NormalDistributionCDF(-d2)) / 100.0
        End If
    End Function

    Private Function CalculateVega(stockPrice As Double, timeToExpiry As Double, d1 As Double) As Double
        Return (stockPrice * Math.Sqrt(timeToExpiry) * NormPDF(d1)) / 100.0
    End Function

    Private Function CalculateGamma(stockPrice As Double, volatility As Double, timeToExpiry As Double, d1 As Double) As Double
        Return NormPDF(d1) / (stockPrice * volatility * Math.Sqrt(timeToExpiry))
    End Function

    Private Function CalculateD1(stockPrice As Double, strikePrice As Double, riskFreeRate As Double, volatility As Double, timeToExpiry As Double) As Double
        Dim d1 As Double = (Math.Log(stockPrice / strikePrice) + (riskFreeRate + 0.5 * Math.Pow(volatility, 2)) * timeToExpiry) / (volatility * Math.Sqrt(timeToExpiry))
        Return d1
    End Function

    Private Function NormPDF(x As Double) As Double
        ' Probability density function for the standard normal distribution
        Dim pdf As Double = Math.Exp(-0.5 * x * x) / Math.Sqrt(2 * Math.PI)
        Return pdf
    End Function


End Module

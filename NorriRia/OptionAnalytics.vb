' Computes Black-Scholes values for a European option. d turns spot S, strike K, rate r,
' volatility sigma and time t into the pair (d1, d2), and the price and Greek functions take those
' as arguments instead of recomputing them, except Vega, which calls d itself. Delta and Theta
' pick call or put from a lowercase 'c' or 'p' and throw ArgumentException for any other
' character.
Imports MathNet.Numerics.Distributions
Module OptionAnalytics
    Public Function d(ByVal S As Double, ByVal K As Double, ByVal r As Double, ByVal sigma As Double, ByVal t As Double) As Tuple(Of Double, Double)
        ' Example: S=100, K=100, r=0.05, sigma=0.2, t=1 gives d1 = (0 + 0.07) / 0.2 = 0.35 and d2
        ' = 0.35 - 0.2 = 0.15; a zero sigma or t makes the denominator zero and yields an infinite
        ' or NaN value instead of an exception.
        Dim d1 As Double = (Math.Log(S / K) + (r + Math.Pow(sigma, 2) / 2) * t) / (sigma * Math.Sqrt(t))
        Dim d2 As Double = d1 - sigma * Math.Sqrt(t)

        Return New Tuple(Of Double, Double)(d1, d2)
    End Function

    Public Function CallPrice(ByVal d1 As Double, ByVal d2 As Double, ByVal S As Double, ByVal K As Double, ByVal r As Double, ByVal t As Double) As Double
        Return S * Normal.CDF(0, 1, d1) - (K * Math.Exp(-r * t) * Normal.CDF(0, 1, d2))
    End Function

    Public Function PutPrice(ByVal d1 As Double, ByVal d2 As Double, ByVal S As Double, ByVal K As Double, ByVal r As Double, ByVal t As Double) As Double
        Return - (S * Normal.CDF(0, 1, d1 * -1)) + (K * Math.Exp(-r * t) * Normal.CDF(0, 1, d2 * -1))
    End Function

    Public Function Delta(ByVal d1 As Double, ByVal contractType As Char) As Double

        If contractType = "c"c Then
            Return Normal.CDF(0, 1, d1)
        ElseIf contractType = "p"c Then
            ' -N(-d1) equals N(d1) - 1, so d1 = 0.35 gives a call delta near 0.637 and a put delta
            ' near -0.363.
            Return -Normal.CDF(0, 1, -d1)
        Else
            Throw New ArgumentException("Invalid contract type")
        End If
    End Function

    Public Function Gamma(ByVal d2 As Double, ByVal S As Double, ByVal K As Double, ByVal sigma As Double, ByVal r As Double, ByVal t As Double) As Double
        ' This d2 form, K·e^(-rt)·φ(d2) / (S²·σ·√t), equals φ(d1) / (S·σ·√t) under Black-Scholes,
        ' so callers pass d2 here, not d1.
        Return (K * Math.Exp(-r * t) * Normal.PDF(0, 1, d2)) / (Math.Pow(S, 2) * sigma * Math.Sqrt(t))
    End Function

    Public Function Theta(ByVal d1 As Double, ByVal d2 As Double, ByVal S As Double, ByVal K As Double, ByVal sigma As Double, ByVal r As Double, ByVal t As Double, ByVal contractType As Char) As Double
        If contractType = "c"c Then
            Return (-S * sigma * Normal.PDF(0, 1, d1)) / (2 * Math.Sqrt(t)) - r * K * Math.Exp(-r * t) * Normal.CDF(0, 1, d2)
        ElseIf contractType = "p"c Then
            Return (-S * sigma * Normal.PDF(0, 1, d1 * -1)) / (2 * Math.Sqrt(t)) + r * K * Math.Exp(-r * t) * Normal.CDF(0, 1, d2 * -1)
        Else
            Throw New ArgumentException("Invalid contract type")
        End If
    End Function

    Public Function Vega(ByVal sigma As Double, ByVal S As Double, ByVal K As Double, ByVal r As Double, ByVal t As Double) As Double
        Dim d_1 = d(S, K, r, sigma, t)
        Dim d1 As Double = d_1.Item1
        Return S * Normal.PDF(0, 1, d1) * Math.Sqrt(t)
    End Function
End Module

' Exposes shared worksheet functions that each fetch one key statistic for a ticker symbol from
' the add-in's web API and return a value for the cell. Every function takes the same path. A
' symbol that ExcelHelper.CheckSymbol rejects gives "NA", and a failed Licensing.IsLicenseValid
' gives msg. Otherwise the function requests publicvars.mainurlforapisetting plus
' "keyStatistics/", the trimmed symbol and a numeric statistic code through
' WebClientAlternative_string. An exception during that request becomes "NA", and the returned
' text goes through GeneralFunctions.FormatResult, except in DividendDate, which returns it as
' received. The functions keep no state between calls; only the base URL setting and msg come from
' outside this class.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Friend Partial Class XLLContainer
        ''' <summary>
        ''' With no As clause the function returns Object. A caller can therefore receive the plain
        ''' string "NA", the msg value, or whatever FormatResult produces; every function below
        ''' returns the same way.
        ''' </summary>
        Shared Function quick_ratio(ByVal Symbol As String)
            ' The symbol check runs before the licence check. A rejected symbol therefore gives
            ' "NA" even when no valid licence exists, and no request is made.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            ' An invalid licence returns msg instead of "NA", so the cell shows that text rather
            ' than the missing-data marker.
            If Licensing.IsLicenseValid() = False Then Return msg
            ' Only the request sits inside the Try. An exception thrown by FormatResult after End
            ' Try is not caught here and reaches the caller.
            Try
                ' Symbol.Trim drops surrounding spaces, so " ABC " gives the path
                ' keyStatistics/ABC/67 after the base URL. The final segment is the statistic
                ' code, and it is the only part of the URL that differs between these functions.
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/67", True, True)
            Catch ex As Exception
                ' rval is left unassigned only on this path, and this path returns before rval is
                ' read.
                Return "NA"
            End Try
            ' Assigning to the function name sets the return value and then falls through to End
            ' Function, which has the same effect as Return here.
            quick_ratio = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' This uses the same fetch-and-format path as the others with statistic code 0, plus a
        ''' timing measurement around it.
        ''' </summary>
        Shared Function EnterpriseValue(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"

            Dim rval As String
            ' The stopwatch starts after the symbol check, so a rejected symbol is never timed.
            Dim Clock As Stopwatch = Stopwatch.StartNew()

            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            ' The licence and request failure paths return before Clock.Stop, so only a completed
            ' fetch writes a timing line.
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/0", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            EnterpriseValue = GeneralFunctions.FormatResult(rval)

            Clock.Stop()
            ' The elapsed milliseconds cover the licence check, the request and the formatting.
            ' Debug.WriteLine is compiled only into builds that define DEBUG, so a release build
            ' writes nothing.
            System.Diagnostics.Debug.WriteLine(Clock.ElapsedMilliseconds)

        End Function
        ''' <summary>
        ''' Requests code 43. The codes do not follow the order of the functions in this class, so
        ''' each one must be checked against its own function name.
        ''' </summary>
        Shared Function SharesShort(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                ' Code 43 sits next to 41 and 42, which the two holding-percentage functions use.
                ' Changing any of these digits silently returns a different statistic.
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/43", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            SharesShort = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 41. As with every function here, a blank or rejected symbol never reaches
        ''' the network.
        ''' </summary>
        Shared Function SharePercentHeldByInsiders(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                ' Each call builds and sends its own request; nothing in this class keeps the
                ' result between recalculations.
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/41", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            SharePercentHeldByInsiders = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 12. Its LTM counterpart below uses a separate code, so the two values are
        ''' fetched independently and may differ.
        ''' </summary>
        Shared Function ReturnOnAssets(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/12", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnAssets = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 94, the first of a run of consecutive codes, 94 to 103, used by the later
        ''' return, leverage and per-share functions.
        ''' </summary>
        Shared Function ReturnOnAssetsLTM(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/94", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnAssetsLTM = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 95. ReturnOnCapitalLTM further down uses 99, so the two come from separate
        ''' requests.
        ''' </summary>
        Shared Function ReturnOnCapital(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/95", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnCapital = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 96. This and the next function share every line except the final path
        ''' segment and the name that receives the result.
        ''' </summary>
        Shared Function ReturnOnInvestedCapitalOneYear(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/96", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnInvestedCapitalOneYear = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 97, one above the one-year variant.
        ''' </summary>
        Shared Function ReturnOnInvestedCapitalQuarter(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                ' A failure anywhere inside this Try, including one raised while the URL string is
                ' built, is reported to the cell as "NA".
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/97", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnInvestedCapitalQuarter = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 42. It pairs with SharePercentHeldByInsiders at 41, and the two calls are
        ''' made separately.
        ''' </summary>
        Shared Function SharePercentHeldByInstitutions(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/42", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            SharePercentHeldByInstitutions = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 10. The two margin functions use the adjacent codes 10 and 11.
        ''' </summary>
        Shared Function ProfitMargin(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/10", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ProfitMargin = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 11. Its path, checks and result handling are identical to ProfitMargin's.
        ''' </summary>
        Shared Function OperatingMargin(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/11", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            OperatingMargin = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 47. The forward dividend rate and forward yield use 47 and 48, while
        ''' DividendRate uses 84.
        ''' </summary>
        Shared Function ForwardAnnualDividendRate(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/47", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ForwardAnnualDividendRate = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 84, which is not adjacent to the forward rate's 47, so the two are
        ''' separate statistics on the API side.
        ''' </summary>
        Shared Function DividendRate(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/84", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            DividendRate = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 85. The price-ratio functions use 85, 86, 91, 92 and 93, which are not in
        ''' function order.
        ''' </summary>
        Shared Function PriceToFreeCash(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/85", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            PriceToFreeCash = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 91, which lies between PriceToTangibleBook's 86 and the five-year P/E
        ''' codes 92 and 93.
        ''' </summary>
        Shared Function PriceToCashFlow(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/91", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            PriceToCashFlow = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 92. The low and high five-year functions differ only by this code and the
        ''' name receiving the result.
        ''' </summary>
        Shared Function PELowLastFiveYears(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/92", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            PELowLastFiveYears = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 93, one above the low variant.
        ''' </summary>
        Shared Function PEHighLastFiveYears(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/93", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            PEHighLastFiveYears = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 86, which follows PriceToFreeCash's 85.
        ''' </summary>
        Shared Function PriceToTangibleBook(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/86", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            PriceToTangibleBook = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 48. Like the other dividend values, the result passes through FormatResult
        ''' before reaching the cell.
        ''' </summary>
        Shared Function ForwardAnnualDividendYield(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/48", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ForwardAnnualDividendYield = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 51. The dividend codes run 47, 48, 51, 52, 53 and 54 across these
        ''' functions.
        ''' </summary>
        Shared Function FiveYearAverageDividendYield(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/51", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            FiveYearAverageDividendYield = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 52. It sits between the average-yield code 51 and the dividend date code
        ''' 53.
        ''' </summary>
        Shared Function DividendPayoutRatio(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/52", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            DividendPayoutRatio = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 53. The request and its checks match the other functions, but the ending
        ''' differs.
        ''' </summary>
        Shared Function DividendDate(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/53", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ' This result skips FormatResult, so the cell receives the text exactly as
            ' WebClientAlternative_string returned it. A change to FormatResult therefore does not
            ' reach this function.
            DividendDate = rval
        End Function
        ''' <summary>
        ''' Requests code 54. Unlike DividendDate, this value passes through FormatResult, so the
        ''' two date functions can show the same kind of value in different forms.
        ''' </summary>
        Shared Function ExDividendDate(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/54", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ExDividendDate = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 13, the last of the low codes 10 to 13 used by the margin and return
        ''' functions.
        ''' </summary>
        Shared Function ReturnOnEquity(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/13", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnEquity = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 98. The matching non-LTM function uses 13, so the two values come from
        ''' separate calls.
        ''' </summary>
        Shared Function ReturnOnEquityLTM(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/98", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnEquityLTM = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 99. ReturnOnCapital uses 95 for the non-LTM figure.
        ''' </summary>
        Shared Function ReturnOnCapitalLTM(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/99", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ReturnOnCapitalLTM = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 100. The codes remain consecutive from here to the end of the class.
        ''' </summary>
        Shared Function LongTermDebtToCapital(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                ' The code is three digits from here on. It is concatenated as plain text, so no
                ' padding or width is involved.
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/100", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            LongTermDebtToCapital = GeneralFunctions.FormatResult(rval)
        End Function

        ''' <summary>
        ''' Requests code 101. The licence check still runs on every call, so a lapsed licence shows
        ''' msg even for values fetched earlier.
        ''' </summary>
        Shared Function LeverageRatio(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/101", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            LeverageRatio = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 102. An API failure shows "NA", the same as an invalid symbol, so the cell
        ''' text alone cannot tell the two cases apart.
        ''' </summary>
        Shared Function InterestCoverage(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/102", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            InterestCoverage = GeneralFunctions.FormatResult(rval)
        End Function
        ''' <summary>
        ''' Requests code 103, the highest code in this class. A new statistic would follow the same
        ''' pattern with its own code in the last path segment.
        ''' </summary>
        Shared Function RevenuePerShare(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Dim rval As String
            Dim web As System.Net.WebClient
            web = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then Return msg
            Try
                ' Symbol.Trim removes only surrounding whitespace. The case and inner characters
                ' of the symbol reach the URL unchanged.
                rval = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/103", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            RevenuePerShare = GeneralFunctions.FormatResult(rval)
        End Function
    End Class

End Class

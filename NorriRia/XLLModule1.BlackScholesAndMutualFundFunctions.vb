' Exposes Excel worksheet functions from the add-in container: intraday interval requests to the
' quote service, a Black-Scholes option pricer, a cache-watch window, license activation, and
' fund, price, dividend and return lookups built on publicvars.mainurlforapisetting. The
' symbol-based lookups call ExcelHelper.CheckSymbol first, then Licensing.IsLicenseValid, then
' fetch with WebClientAlternative_string, and turn any exception into "NA". Both Black-Scholes
' entry points turn their inputs into invariant-culture strings and hand them to the private
' BlackScholesCalculator. That method parses the strings, computes time to expiry and calls
' OptionAnalytics for d1, d2 and the price. The only mutable shared state is cacheForm, which
' keeps the cache window to a single open instance.
Imports NorriRia.IRS
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports NorriRia.Common
Imports NorriRia.Forms
Imports System.Globalization
Imports LogicNP.CryptoLicensing

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Holds the single open cache-watch window. It is set by NorriRiaCache and reset to
        ''' Nothing by cacheFormClosed, so a new window can be opened after the old one closes.
        ''' </summary>
        Shared cacheForm As frm_cache_watch
        ''' <summary>
        ''' Returned by the StockReturn functions when StockReturnModeSuffix gives Nothing for the
        ''' TypeOfReturn and Annualized pair.
        ''' </summary>
        Private Const InvalidReturnModeMessage As String = "Invalid return type or annualization option"

        'validating license

        Public Shared Function QM_GetIntradayDataFifteenMinutes(ByVal Symbol As String, ByVal sortingOrder As String)
            ' "asc" in any letter case gives ascending order, and every other value gives
            ' descending. A Nothing sortingOrder throws at ToUpper, and there is no Try here to
            ' catch it.
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            ' The request is "getIntervals" for the symbol with interval "15", sorted on the
            ' "startdatetime" column.
            Return publicvars.QuoteMedia.RequestSortedList("getIntervals", "startdatetime", Ascending, "symbol", Symbol, "interval", "15")
        End Function

        ''' <summary>
        ''' RecordCount defaults to 0 and the order defaults to descending. Both values are passed
        ''' through to the data-table request unchanged.
        ''' </summary>
        Public Shared Function QM_GetIntradayDataFifteenMinutesDynamic(ByVal Symbol As String, Optional ByVal RecordCount As Integer = 0, Optional ByVal sortingOrder As String = "DESC")
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            Return publicvars.QuoteMedia.RequestSortedListDataTable("getIntervals", RecordCount, "startdatetime", Ascending, "symbol", Symbol, "interval", "15")
        End Function

        ''' <summary>
        ''' Same request as the fifteen-interval version, but with interval "60".
        ''' </summary>
        Public Shared Function QM_GetIntradayDataOneHour(ByVal Symbol As String, ByVal sortingOrder As String)
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            Return publicvars.QuoteMedia.RequestSortedList("getIntervals", "startdatetime", Ascending, "symbol", Symbol, "interval", "60")
        End Function

        ''' <summary>
        ''' Same request as the fifteen-interval dynamic version, but with interval "60".
        ''' </summary>
        Public Shared Function QM_GetIntradayDataOneHourDynamic(ByVal Symbol As String, Optional ByVal RecordCount As Integer = 0, Optional ByVal sortingOrder As String = "DESC")
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            Return publicvars.QuoteMedia.RequestSortedListDataTable("getIntervals", RecordCount, "startdatetime", Ascending, "symbol", Symbol, "interval", "60")
        End Function

        ''' <summary>
        ''' Same request as the fifteen-interval version, but with interval "240".
        ''' </summary>
        Public Shared Function QM_GetIntradayDataFourHour(ByVal Symbol As String, ByVal sortingOrder As String)
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            Return publicvars.QuoteMedia.RequestSortedList("getIntervals", "startdatetime", Ascending, "symbol", Symbol, "interval", "240")
        End Function

        ''' <summary>
        ''' Unlike the other dynamic variants, this one calls RequestListDynamic rather than
        ''' RequestSortedListDataTable, so its result shape follows that method.
        ''' </summary>
        Public Shared Function QM_GetIntradayDataFourHourDynamic(ByVal Symbol As String, Optional ByVal RecordCount As Integer = 0, Optional ByVal sortingOrder As String = "DESC")
            Dim Ascending As Boolean = (sortingOrder.ToUpper = "ASC")
            Return publicvars.QuoteMedia.RequestListDynamic("getIntervals", RecordCount, "startdatetime", Ascending, "symbol", Symbol, "interval", "240")
        End Function

        ''' <summary>
        ''' Reads a timestamp by fixed character positions: year 1-4, month 6-7, day 9-10, hour
        ''' 12-13, minute 15-16, second 18-19. The separator characters between the fields are never
        ''' checked. It returns a DateTime, or the original string when the input is empty or any
        ''' field fails to parse or build a valid date.
        ''' </summary>
        Public Shared Function QM_Convert_datetimevalue(ByVal datetimestring As String)
            Try
                If datetimestring = "" Then
                    Return datetimestring
                End If
                ' Int converts each substring to a number, which is then stored as a String and
                ' converted back to Integer by the DateTime constructor. For example, "07" becomes
                ' 7.
                Dim myyear As String = Int(Left(datetimestring, 4))
                Dim mymonth As String = Int(Mid(datetimestring, 6, 2))
                Dim myday As String = Int(Mid(datetimestring, 9, 2))
                Dim myhour As String = Int(Mid(datetimestring, 12, 2))
                Dim myminute As String = Int(Mid(datetimestring, 15, 2))
                Dim mysecond As String = Int(Mid(datetimestring, 18, 2))
                Dim mydate As New DateTime(myyear, mymonth, myday, myhour, myminute, mysecond)
                Return mydate
            Catch ex As Exception
                Return datetimestring
            End Try
        End Function
        ''' <summary>
        ''' Prices an option from its symbol alone. The symbol is converted, the strike, type,
        ''' expiry and underlying are sliced out, and the underlying's last price is fetched. The
        ''' Sigma parameter is accepted but never passed on; the volatility argument sent to the
        ''' calculator is the underlying symbol instead.
        ''' </summary>
        Public Shared Function BlackScholesOptionValue(ByVal OptionSymbol As String, Optional ByVal RiskFreeRate As String = "0.04", Optional ByVal Sigma As String = "0")

            If (Not Licensing.IsLicenseValid()) Then

                ' Without a valid license, the shared msg value is returned in place of a price.
                Return msg

            End If
            Try
                Dim result As Object
                Dim StockPrice As Double = 0
                Dim StrikePrice As Double = 0
                Dim OptionType As String = ""
                Dim ExpiryDate As String = ""
                ' An empty rate falls back to "0.04". Any other text is parsed later by
                ' BlackScholesCalculator, and a parse failure there yields "NA".
                If RiskFreeRate = "" Then
                    RiskFreeRate = "0.04"
                End If

                If String.IsNullOrEmpty(OptionSymbol) Then
                    Return "Please enter optionsymbol."
                End If

                ' The converter's error outputs contain "not found" or equal "NA". Those are
                ' returned to the cell unchanged.
                OptionSymbol = OptionSymbolConvert(OptionSymbol.ToUpper.Trim, "", "qm")

                If OptionSymbol.Contains("not found") Or OptionSymbol = "NA" Then
                    Return OptionSymbol
                End If

                ' Slices are taken from the right end of the converted symbol: the last 8
                ' characters are the strike digits, the 9th from the end is the call/put letter,
                ' and the 6 characters starting 15 from the end are the expiry as YYMMDD. A symbol
                ' shorter than 15 characters throws here and ends as "NA".
                Dim OptionExpiry As String = OptionSymbol.Substring(OptionSymbol.Length - 8)
                Dim OptionTypeS As String = OptionSymbol.Substring(OptionSymbol.Length - 9, 1)
                Dim ExpiryDateS As String = OptionSymbol.Substring(OptionSymbol.Length - 15, 6)
                ' Characters 1 through 5 (zero-based), trimmed, are used as the underlying symbol
                ' for Last.
                Dim StockPriceS As String = OptionSymbol.Substring(1, 5).Trim

                Dim StrikePriceS As Double = 0

                ' This returns the format message only when both slices are empty. Other malformed
                ' symbols fail later and return "NA".
                If String.IsNullOrEmpty(ExpiryDateS) And String.IsNullOrEmpty(StockPriceS) Then
                    Return "Optionsymbol format is not valid."
                End If

                ' Only a letter containing "C" gives a call. Any other character, including
                ' unexpected ones, is treated as a put.
                If OptionTypeS.ToUpper.Contains("C") Then
                    OptionType = "C"
                Else : OptionType = "P"
                End If

                ' The last three strike digits are decimals. For example, "00150000" splits into
                ' "00150" and "000", which parses as 150.
                Dim StrikePriceSLast3 As String = OptionExpiry.Substring(OptionExpiry.Length - 3)
                Dim StrikePriceSFirst As String = OptionExpiry.Substring(0, OptionExpiry.Length - 3)
                StrikePriceS = Convert.ToDouble(StrikePriceSFirst & "." & StrikePriceSLast3, CultureInfo.InvariantCulture)
                StrikePrice = StrikePriceS

                Dim ExpiryDateSLast2 As String = ExpiryDateS.Substring(ExpiryDateS.Length - 2)
                Dim ExpiryDateSSecond2 As String = ExpiryDateS.Substring(2, 2)
                Dim ExpiryDateSFirst2 As String = ExpiryDateS.Substring(0, 2)
                ' The two-digit year is expanded with the current culture calendar's
                ' TwoDigitYearMax rule, so the century depends on the machine's culture settings.
                Dim fullyear As Integer = CultureInfo.CurrentCulture.Calendar.ToFourDigitYear(ExpiryDateSFirst2)

                ExpiryDate = fullyear.ToString & "-" & ExpiryDateSSecond2 & "-" & ExpiryDateSLast2


                StockPrice = Last(StockPriceS)

                ' StockPriceS, the underlying symbol, is passed as both q and sigma. Because a
                ' symbol does not parse as a number, the calculator falls back to its historical
                ' standard-deviation query for that symbol.
                result = BlackScholesCalculator(StockPrice.ToString(CultureInfo.InvariantCulture), StrikePrice.ToString(CultureInfo.InvariantCulture), OptionType, ExpiryDate, RiskFreeRate, StockPriceS, StockPriceS)

                Return result

            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Prices an option from values typed in the sheet, with no symbol lookups. A zero
        ''' RiskFreeRate becomes 0.04, and DividendYield and Sigma are passed on as numbers.
        ''' </summary>
        Public Shared Function BlackScholesOptionValueWithUserInputs(ByVal StockPrice As Double, ByVal StrikePrice As Double, ByVal OptionType As String, ByVal ExpiryDate As Date, ByVal RiskFreeRate As Double, ByVal DividendYield As Double, ByVal Sigma As Double)
            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                If RiskFreeRate = 0 Then
                    RiskFreeRate = 0.04
                End If
                ' The all-fields message is returned only when every listed input is empty or zero
                ' at once. Partial input falls through to the individual checks below.
                If String.IsNullOrEmpty(ExpiryDate) And String.IsNullOrEmpty(OptionType) And StockPrice = 0 And StrikePrice = 0 And Sigma = 0 Then
                    Return "Please enter all user input fields."
                End If
                If String.IsNullOrEmpty(OptionType) Then
                    Return "Please fill optiontype field"
                End If
                ' Any type text containing "C" after upper-casing, such as "call" or "c", becomes
                ' "C". Everything else becomes "P".
                If OptionType.ToUpper.Contains("C") Then
                    OptionType = "C"
                Else
                    OptionType = "P"
                End If

                If String.IsNullOrEmpty(ExpiryDate) Then
                    Return "Please fill expiry date field"
                End If
                Dim result As Object
                ' The expiry is sent as unpadded year-month-day numbers, such as "2031-3-5", which
                ' Convert.ToDateTime parses under the invariant culture. Sigma here is always
                ' numeric text, so the calculator's historical-volatility fallback is never used.
                result = BlackScholesCalculator(StockPrice.ToString(CultureInfo.InvariantCulture), StrikePrice.ToString(CultureInfo.InvariantCulture), OptionType, Year(ExpiryDate) & "-" & Month(ExpiryDate) & "-" & Day(ExpiryDate), RiskFreeRate.ToString(CultureInfo.InvariantCulture), DividendYield.ToString(CultureInfo.InvariantCulture), Sigma.ToString(CultureInfo.InvariantCulture))
                Return result
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Takes every value as invariant-culture text. Parse failures on the rate, strike,
        ''' underlying or date return "NA". Pricing failures inside the inner Try return "NaN". Only
        ''' "C" and "P" are accepted as types, so callers normalize the type first.
        ''' </summary>
        Private Shared Function BlackScholesCalculator(ByVal S As String, ByVal E As String, ByVal option_type As String, ByVal expiry_date As String, ByVal rf As String, ByVal q As String, ByVal sigma As String) As String
            Try
                Dim riskfree As Double = Convert.ToDouble(rf, CultureInfo.InvariantCulture)
                Dim historicalvolatility As Double
                Try
                    ' If sigma is not a number, it is treated as a symbol, and its volatility is
                    ' read from the "historical" returns standard-deviation query.
                    historicalvolatility = Convert.ToDouble(sigma, CultureInfo.InvariantCulture)
                Catch
                    historicalvolatility = Convert.ToDouble(mxls_db_query("historical", sigma, "returns", "standarddeviation", "7"), CultureInfo.InvariantCulture)
                End Try
                ' Time to expiry is whole days to expiry divided by 365.0. For example, 73 days
                ' gives 0.2 years. An expiry of today gives 0, which is not rejected as expired.
                Dim expiry As Double = (Convert.ToDateTime(expiry_date, CultureInfo.InvariantCulture) - Date.Today).Days / 365.0
                Dim strike As Double = Convert.ToDouble(E, CultureInfo.InvariantCulture)
                Dim underlying As Double = Convert.ToDouble(S, CultureInfo.InvariantCulture)
                Try
                    If expiry < 0 Then
                        Return "Expired Option"
                    End If
                    ' OptionAnalytics.d returns d1 and d2 together as a tuple. Both are then fed
                    ' to CallPrice or PutPrice along with the raw inputs.
                    Dim t1 As Tuple(Of Double, Double) = OptionAnalytics.d(underlying, strike, riskfree, historicalvolatility, expiry)
                    Dim d1 As Double = t1.Item1, d2 As Double = t1.Item2
                    Dim option_price As Double
                    If option_type = "C" Then
                        option_price = OptionAnalytics.CallPrice(d1, d2, underlying, strike, riskfree, expiry)
                    ElseIf option_type = "P" Then
                        option_price = OptionAnalytics.PutPrice(d1, d2, underlying, strike, riskfree, expiry)
                    Else
                        Return "Invalid Option Type"
                    End If
                    Return option_price.ToString(CultureInfo.InvariantCulture)
                Catch
                    Return Double.NaN.ToString(CultureInfo.InvariantCulture)
                End Try
            Catch
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Handles the window's FormClosed event with no parameters, which VB's relaxed delegate
        ''' conversion allows. Clearing the field lets NorriRiaCache open a fresh window next time.
        ''' </summary>
        Private Shared Sub cacheFormClosed()
            cacheForm = Nothing
        End Sub
        ''' <summary>
        ''' Opens the cache-watch window only when none is open, and returns a status string to the
        ''' calling cell either way.
        ''' </summary>
        Public Shared Function NorriRiaCache()
            If cacheForm Is Nothing Then
                cacheForm = New frm_cache_watch
                AddHandler cacheForm.FormClosed, AddressOf cacheFormClosed
                cacheForm.Show()
                Return "Opened Cache Form"
            End If
            Return "Cache form already open."

        End Function
        ''' <summary>
        ''' Assigns the given license code to a registry-backed CryptoLicense, saves it, loads it
        ''' back, and returns the loaded license's UserData as text. There is no Try, so any
        ''' exception from the library reaches the caller.
        ''' </summary>
        Public Shared Function DecryptLicense(ByVal licensekey As String)
            Dim key = "<license-validation-key>"
            Dim ActivationCodeReader As New CryptoLicense(LicenseStorageMode.ToRegistry, key)
            Dim machinecode = ActivationCodeReader.GetLocalMachineCodeAsString()
            ActivationCodeReader.LicenseCode = licensekey
            ActivationCodeReader.Save()
            ActivationCodeReader.Load()
            Dim str = ActivationCodeReader.LicenseCode
            Return ActivationCodeReader.UserData.ToString


        End Function
        ''' <summary>
        ''' Returns the service's NetAssets text for the fund as received, without FormatResult.
        ''' </summary>
        Public Shared Function MF_NetAssets(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If

            Dim result As String
            Dim axWebClient1 As New System.Net.WebClient
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "MutualFund_Stats/" & Symbol.Trim & "/NetAssets", True, True)
            Catch

                Return "NA"
            End Try

            Return result
        End Function
        ''' <summary>
        ''' After the symbol check, everything is delegated to PreviousClose, which does its own
        ''' license handling.
        ''' </summary>
        Public Shared Function MF_PreviousClose(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Return PreviousClose(Symbol)
        End Function
        ''' <summary>
        ''' After the symbol check, everything is delegated to OLD_Price, so the result is formatted
        ''' by FormatResult.
        ''' </summary>
        Public Shared Function MF_Price(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Return OLD_Price(Symbol)
        End Function
        ''' <summary>
        ''' Returns the service's Yield text for the fund as received. Any fetch exception becomes
        ''' "NA".
        ''' </summary>
        Public Shared Function MF_Yield(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Dim result As String
            Dim axWebClient1 As New System.Net.WebClient
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "MutualFund_Stats/" & Symbol.Trim & "/Yield", True, True)
            Catch

                Return "NA"
            End Try

            Return result
        End Function
        ''' <summary>
        ''' Returns the service's ytdreturn text for the fund as received. Any fetch exception
        ''' becomes "NA".
        ''' </summary>
        Public Shared Function MF_YTDReturn(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Dim result As String
            Dim axWebClient1 As New System.Net.WebClient
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "MutualFund_Stats/" & Symbol.Trim & "/ytdreturn", True, True)
            Catch

                Return "NA"
            End Try

            Return result
        End Function
        ''' <summary>
        ''' Returns the service's threeyearbeta text for the fund as received. Any fetch exception
        ''' becomes "NA".
        ''' </summary>
        Public Shared Function MF_ThreeYearBeta(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Dim result As String
            Dim axWebClient1 As New System.Net.WebClient
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "MutualFund_Stats/" & Symbol.Trim & "/threeyearbeta", True, True)
            Catch

                Return "NA"
            End Try

            Return result
        End Function
        ''' <summary>
        ''' Returns the FundInceptionDate text as received, with no conversion to a date.
        ''' </summary>
        Public Shared Function MF_InceptionDate(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Dim result As String
            Dim axWebClient1 As New System.Net.WebClient
            Try
                Dim url As String = publicvars.mainurlforapisetting & "MutualFund_Stats/" & Symbol.Trim & "/FundInceptionDate"
                result = WebClientAlternative_string(url, True, True)

            Catch

                Return "NA"
            End Try
            Return result

        End Function
        ''' <summary>
        ''' Fetches the get_LastPrice value and passes it through FormatResult before returning it
        ''' to the cell.
        ''' </summary>
        Public Shared Function OLD_Price(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim result As Object
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_LastPrice/" & Symbol.Trim, True, True)
                Return FormatResult(result)
            Catch

                Return "NA"
            End Try
        End Function
        Public Shared Function OLD_Price1(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim result As String
                Dim UrlStr As String = publicvars.mainurlforapisetting & "get_LastPrice/" & Symbol.Trim
                ' The cache is looked up by ShortURL of the request URL. A hit is returned as
                ' stored, without GetNumericValue, while a miss is fetched and converted.
                Dim cachedValue As String = publicvars.mycache.GetCacheValue(ShortURL(UrlStr))
                If cachedValue IsNot Nothing Then
                    Return cachedValue
                Else

                    result = WebClientAlternative_string(UrlStr, True, True)
                    Return GetNumericValue(result)

                End If

            Catch
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Reads the LastTradePrice field from the real-time endpoint and formats it the same way
        ''' as OLD_Price.
        ''' </summary>
        Public Shared Function LastPriceRealTime(ByVal Symbol As String)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim result As Object = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_LastPriceRealTime/" & Symbol.Trim & "/LastTradePrice", True, True)
                Return FormatResult(result)
            Catch

                Return "NA"
            End Try
        End Function
        Public Shared Function DividendBetweenTwoDates(ByVal Symbol As String, ByVal StartDate As Date, ByVal EndDate As Date)
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim axWebClient1 As New System.Net.WebClient

            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim result As String
                ' Both dates are sent as unpadded year-month-day path segments, start first and
                ' then end.
                Dim url = publicvars.mainurlforapisetting & "DividendBetweenTwoDates/" & Symbol.Trim & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                result = WebClientAlternative_string(url, True, True)
                ' Assigning to the function name sets the return value, which is returned when
                ' control reaches End Function.
                DividendBetweenTwoDates = FormatResult(result)
            Catch

                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Covers the eight days from today minus 8 through yesterday. For example, on the 20th the
        ''' range is the 12th to the 19th. The return mode suffix is appended only when
        ''' StockReturnModeSuffix accepts the TypeOfReturn and Annualized pair.
        ''' </summary>
        Public Shared Function StockReturnSevenDays(ByVal Symbol As String, Optional ByVal TypeOfReturn As String = "", Optional ByVal Annualized As Object = False)

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim axWebClient1 As New System.Net.WebClient
            Dim result As String
            Dim datestr As Date = Today.AddDays(-8)
            Dim datestrend As Date = Today.AddDays(-1)
            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(datestr) & "-" & Month(datestr) & "-" & Day(datestr) & "/" & Year(datestrend) & "-" & Month(datestrend) & "-" & Day(datestrend)
                Dim returnSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If returnSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                url &= returnSuffix
                result = WebClientAlternative_string(url, True, True)

                Return FormatResult(result)
            Catch

                Return "NA"

            End Try

        End Function
        ''' <summary>
        ''' Same as StockReturnSevenDays, but the window starts at today minus 16, so on the 20th it
        ''' runs from the 4th to the 19th.
        ''' </summary>
        Public Shared Function StockReturnFifteenDays(ByVal Symbol As String, Optional ByVal TypeOfReturn As String = "", Optional ByVal Annualized As Object = False)

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Dim axWebClient1 As New System.Net.WebClient
            Dim result As String
            Dim datestr As Date = Today.AddDays(-16)
            Dim datestrend As Date = Today.AddDays(-1)
            If (Not Licensing.IsLicenseValid()) Then

                Return msg

            End If
            Try
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim & "/" & Year(datestr) & "-" & Month(datestr) & "-" & Day(datestr) & "/" & Year(datestrend) & "-" & Month(datestrend) & "-" & Day(datestrend)
                Dim returnSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If returnSuffix Is Nothing Then
                    Return InvalidReturnModeMessage
                End If
                url &= returnSuffix
                result = WebClientAlternative_string(url, True, True)

                Return FormatResult(result)
            Catch

                Return "NA"

            End Try

        End Function

    End Class

End Class

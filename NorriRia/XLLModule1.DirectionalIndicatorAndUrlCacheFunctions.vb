' Implements Excel worksheet functions and helpers for the add-in's XLLContainer. Four
' technical-indicator functions check the symbol and the license, then build a GetTechFunction
' path on the configured API base URL and fetch it through WebClientAlternative_string. That
' method keeps a shared cache keyed by the uppercased shortened URL, can hand the request to the
' GroupCalls wait list, and stores fresh responses. url_is_cache_candidate and url_cache_time sort
' URLs by substring into cache eligibility and lifetime tiers. The remaining helpers parse numbers
' under the current culture, reduce HTML to text, read settings, and query or remove the license
' through CryptoLicensing, a database lookup and the FSSubscriptionActive endpoint.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports System.Globalization
Imports System.Xml
Imports QuoteMedia.Streamer.Client
Imports LogicNP.CryptoLicensing
Imports Newtonsoft
Imports System.Security.Cryptography
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns "NA" for a rejected symbol or a thrown exception, the license message when
        ''' unlicensed, and otherwise FormatResult of the response text. An empty Days becomes "14".
        ''' WebClientAlternative_string catches its own failures and returns "NA", so a failed fetch
        ''' usually reaches FormatResult as "NA" rather than landing in the Catch here.
        ''' </summary>
        Public Shared Function MinusDirectionalIndicator(Symbol As String, Optional Days As String = "14", Optional StartDate As Date = Nothing, Optional series As String = "False")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Not Licensing.IsLicenseValid() Then Return msg
            If Days = "" Then Days = "14"
            Dim x As String
            Dim client As New System.Net.WebClient
            Try
                ' An unset Date is year 1, so the default and any date before 1978 select the
                ' short URL "GetTechFunction/MINUS_DI/{Symbol}/{Days}" with no date or series
                ' segment.
                If Year(StartDate) < 1978 Then
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MINUS_DI/" & Symbol & "/" & Days)
                Else
                    ' Month and day are appended without padding, so month 3 appears as "3", while
                    ' the year goes through ZeroAdded. The series text is passed through unchanged
                    ' as the last path segment.
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/MINUS_DI/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(x)
        End Function
        ''' <summary>
        ''' Follows the same checks, defaults and URL shapes as MinusDirectionalIndicator, with
        ''' PLUS_DI as the indicator segment.
        ''' </summary>
        Public Shared Function PlusDirectionalIndicator(Symbol As String, Optional Days As String = "14", Optional StartDate As Date = Nothing, Optional series As String = "False")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Not Licensing.IsLicenseValid() Then Return msg
            If Days = "" Then Days = "14"
            Dim x As String
            Dim client As New System.Net.WebClient
            Try
                If Year(StartDate) < 1978 Then
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/PLUS_DI/" & Symbol & "/" & Days)
                Else
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/PLUS_DI/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(x)
        End Function
        ''' <summary>
        ''' Follows the same checks, defaults and URL shapes as MinusDirectionalIndicator, with TSF
        ''' as the indicator segment.
        ''' </summary>
        Public Shared Function TimesSeriesForecast(Symbol As String, Optional Days As String = "14", Optional StartDate As Date = Nothing, Optional series As String = "False")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Not Licensing.IsLicenseValid() Then Return msg
            If Days = "" Then Days = "14"
            Dim x As String
            Dim client As New System.Net.WebClient
            Try
                If Year(StartDate) < 1978 Then
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/TSF/" & Symbol & "/" & Days)
                Else
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/TSF/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(x)
        End Function
        ''' <summary>
        ''' Follows the same checks, defaults and URL shapes as MinusDirectionalIndicator, with
        ''' WILLR as the indicator segment.
        ''' </summary>
        Public Shared Function WilliamsR(Symbol As String, Optional Days As String = "14", Optional StartDate As Date = Nothing, Optional series As String = "False")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Not Licensing.IsLicenseValid() Then Return msg
            If Days = "" Then Days = "14"
            Dim x As String
            Dim client As New System.Net.WebClient
            Try
                If Year(StartDate) < 1978 Then
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/WILLR/" & Symbol & "/" & Days)
                Else
                    x = WebClientAlternative_string(publicvars.mainurlforapisetting & "GetTechFunction/WILLR/" & Symbol & "/" & Days & "/" & ZeroAdded(Year(StartDate)) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & series)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(x)
        End Function
        ''' <summary>
        ''' Computes the moving average locally from the supplied Data through SimpleMovinAverage
        ''' instead of the API. It returns a zero-based two-dimensional Double array, or "NA" if any
        ''' step throws. A failed license check returns the license message before any work is done.
        ''' </summary>
        Public Shared Function SimpleMovingAverageLocal(Data As Object, Optional Days As String = "14", Optional Series As Boolean = False)
            If Not Licensing.IsLicenseValid() Then Return msg
            If String.IsNullOrEmpty(Days) Then Days = "14"

            Try
                Dim app As Microsoft.Office.Interop.Excel._Application = AddinModule.CurrentInstance.ExcelApp
                Dim SelectionObject As Microsoft.Office.Interop.Excel.Range = TryCast(app.Selection, Microsoft.Office.Interop.Excel.Range)
                Dim Caller = SelectionObject

                ' The single-result environment is set up before SMA1 is called, because both
                ' calls belong to the same SimpleMovinAverage helper.
                SimpleMovinAverage.SetupEnvForSingle()

                Dim X = SimpleMovinAverage.SMA1(Days, Data)

                ' Excel's Transpose returns a one-based two-dimensional array. The cast to
                ' Object(,) throws, and so yields "NA", if the result has any other rank.
                Dim xX = app.WorksheetFunction.Transpose(X)
                Dim x2(,) As Object = xX
                ' Subtracting 1 from each one-based upper bound gives a zero-based array with the
                ' same element count. For example, a 1..5 by 1..1 source becomes 0..4 by 0..0, and
                ' Array.Copy then copies all 5 elements in order, unboxing each one to Double.
                Dim x3(x2.GetUpperBound(0) - 1, x2.GetUpperBound(1) - 1) As Double
                Array.Copy(x2, x3, x2.Length)
                Return x3
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Returns True as soon as any listed substring appears in the lowercased URL, so matching
        ''' ignores case and the order of checks cannot change the answer. For example,
        ''' ".../GetTechFunction/WILLR/..." contains "gettechfunction" and returns True. A URL
        ''' matching none of the substrings is not cached.
        ''' </summary>
        Public Shared Function url_is_cache_candidate(url As String) As Boolean
            url = url.ToLower()
            If url.Contains("_stats") Then Return True
            If url.Contains("quotes.csv") Then Return True
            If url.Contains("keystatistics") Then Return True
            If url.Contains("getfundamentalvalue") Then Return True
            If url.Contains("lastprice") Then Return True
            If url.Contains("openprice") Then Return True
            If url.Contains("askprice") Then Return True
            If url.Contains("bidprice") Then Return True
            If url.Contains("optiondataothers") Then Return True
            If url.Contains("previousclose") Then Return True
            If url.Contains("dividendbetweentwodates") Then Return True
            If url.Contains("mutualfund_stats") Then Return True
            If url.Contains("changepercent") Then Return True
            If url.Contains("get_changeprice") Then Return True
            If url.Contains("get_stockprofile") Then Return True
            If url.Contains("optiondata") Then Return True
            If url.Contains("historical") Then Return True
            If url.Contains("xweekhigh") Then Return True
            If url.Contains("xweeklow") Then Return True
            If url.Contains("xdaylow") Then Return True
            If url.Contains("xdayhigh") Then Return True
            If url.Contains("closehistoricalxmonthsago") Then Return True
            If url.Contains("get_currency") Then Return True
            If url.Contains("etfinfo") Then Return True
            If url.Contains("stockreturn") Then Return True
            If url.Contains("dayshigh") Then Return True
            If url.Contains("dayslow") Then Return True
            If url.Contains("marketcapitalization") Then Return True
            If url.Contains("estimate") Then Return True
            If url.Contains("volumeaverage") Then Return True
            If url.Contains("custom_date") Then Return True
            If url.Contains("gettechfunction") Then Return True
            If url.Contains("custombeta") Then Return True
            If url.Contains("stockreturncorelationlast") Then Return True
            If url.Contains("fiftytwo_weeklow") Then Return True
            If url.Contains("fiftytwo_weekhigh") Then Return True
            If url.Contains("geteconomicobservations") Then Return True
            If url.Contains("portfolio") Then Return True
            If url.Contains("overallscore") Then Return True
            If url.Contains("technicalscore") Then Return True
            If url.Contains("valuescore") Then Return True
            If url.Contains("qualityscore") Then Return True
            Return False
        End Function
        ''' <summary>
        ''' Returns "None", "Daily", "Long", "Medium" or "Short". The first matching substring wins,
        ''' so the tiers are tested in that order and the position of a check decides overlaps. For
        ''' example, "optiondataothers" contains "optiondata" and is classed Medium, never reaching
        ''' its Short check. Anything unmatched falls through to "Short".
        ''' </summary>
        Public Shared Function url_cache_time(url As String) As String
            url = url.ToLower()
            ' URLs starting with "data" are classed "None" before any tier test runs.
            If Left(url, 4) = "data" Then Return "None"

            'Day cache constrains
            If url.Contains("getfundamentalvalue") Then Return "Daily"
            If url.Contains("dividendbetweentwodates") Then Return "Daily"
            If url.Contains("historical") Then Return "Daily"
            If url.Contains("closehistoricalxmonthsago") Then Return "Daily"
            If url.Contains("stockreturn") Then Return "Daily"
            If url.Contains("gettechfunction") Then Return "Daily"
            If url.Contains("custombeta") Then Return "Daily"
            If url.Contains("stockreturncorelationlast") Then Return "Daily"
            If url.Contains("overallscore") Then Return "Daily"
            If url.Contains("technicalscore") Then Return "Daily"
            If url.Contains("valuescore") Then Return "Daily"
            If url.Contains("qualityscore") Then Return "Daily"
            If url.Contains("altmanzscore") Then Return "Daily"
            If url.Contains("beneishmscore") Then Return "Daily"
            If url.Contains("pitrioskifscore") Then Return "Daily"
            ' This check precedes the broad "volume" check in the Short tier, so daily volume URLs
            ' stay Daily.
            If url.Contains("averagedailyvolume") Then Return "Daily"
            If url.Contains("fifty_daymovingaverage") Then Return "Daily"
            If url.Contains("twohundred_daymovingaverage") Then Return "Daily"
            If url.Contains("twentydayvolatility") Then Return "Daily"
            If url.Contains("yearhigh") Then Return "Daily"
            If url.Contains("yearlow") Then Return "Daily"
            If url.Contains("percentbelowfiftytwoweek") Then Return "Daily"
            If url.Contains("impliedvolatility") Then Return "Daily"
            If url.Contains("ivrankpercentile") Then Return "Daily"
            If url.Contains("dividendpershare") Then Return "Daily"
            If url.Contains("dividendpaydate") Then Return "Daily"
            If url.Contains("ex_dividenddate") Then Return "Daily"
            If url.Contains("ebitda") Then Return "Daily"
            If url.Contains("pegratio") Then Return "Daily"
            If url.Contains("oneyrtargetprice") Then Return "Daily"
            If url.Contains("floatshares") Then Return "Daily"
            If url.Contains("isoptionable") Then Return "Daily"
            If url.Contains("numberofanalysts") Then Return "Daily"
            If url.Contains("previousearningsreportdate") Then Return "Daily"
            If url.Contains("previousearningsreporttime") Then Return "Daily"
            If url.Contains("mxls_db_query/fundamental") Then Return "Daily"
            If url.Contains("stockchart") Then Return "Daily"
            If url.Contains("optiongreeks") Then Return "Daily"


            'Long cache constrains
            If url.Contains("_stats") Then Return "Long"
            If url.Contains("quotes.csv") Then Return "Long"
            If url.Contains("mutualfund_stats") Then Return "Long"
            If url.Contains("get_stockprofile") Then Return "Long"
            If url.Contains("xweekhigh") Then Return "Long"
            If url.Contains("xweeklow") Then Return "Long"
            If url.Contains("xdayhigh") Then Return "Long"
            If url.Contains("xdaylow") Then Return "Long"
            If url.Contains("etfinfo") Then Return "Long"
            If url.Contains("sharesowned") Then Return "Long"

            'Medium cache constrains
            If url.Contains("keystatistics") Then Return "Medium"
            If url.Contains("optiondata") Then Return "Medium"
            If url.Contains("dayshigh") Then Return "Medium"
            If url.Contains("dayslow") Then Return "Medium"
            If url.Contains("marketcapitalization") Then Return "Medium"
            If url.Contains("estimate") Then Return "Medium"
            If url.Contains("volumeaverage") Then Return "Medium"
            If url.Contains("custom_date") Then Return "Medium"
            If url.Contains("geteconomicobservations") Then Return "Medium"
            If url.Contains("portfolio") Then Return "Medium"
            If url.Contains("b_ud_trend") Then Return "Medium"
            If url.Contains("fiftytwo_weeklow") Then Return "Medium"
            If url.Contains("fiftytwo_weekhigh") Then Return "Medium"

            'Short cache constrains
            If url.Contains("lastprice") Then Return "Short"
            If url.Contains("openprice") Then Return "Short"
            If url.Contains("askprice") Then Return "Short"
            If url.Contains("bidprice") Then Return "Short"
            If url.Contains("asksize") Then Return "Short"
            If url.Contains("bidsize") Then Return "Short"
            If url.Contains("optiondataothers") Then Return "Short"
            If url.Contains("previousclose") Then Return "Short"
            If url.Contains("changepercent") Then Return "Short"
            If url.Contains("get_changeprice") Then Return "Short"
            If url.Contains("get_currency") Then Return "Short"
            If url.Contains("get_next_expiry_strike") Then Return "Short"
            ' A bare "volume" catches any URL containing it that no earlier check matched.
            ' "volumeaverage" and "averagedailyvolume" are already classed above.
            If url.Contains("volume") Then Return "Short"
            If url.Contains("daysrange") Then Return "Short"
            If url.Contains("lasttradedate") Then Return "Short"
            If url.Contains("lasttradetime") Then Return "Short"
            Return "Short"
        End Function
        ''' <summary>
        ''' Returns cached text, a wait-list response or freshly fetched text, and returns "NA"
        ''' after logging any exception. Fresh text is stored only when Cached is True. A wait-list
        ''' response is returned without being cached.
        ''' </summary>
        Public Shared Function WebClientAlternative_string(myurl As String, Optional Cached As Boolean = True, Optional WaitList As Boolean = True) As Object
            Try
                ' The cache key is the shortened URL in upper case, so two URLs that differ only
                ' by letter case share one cache entry.
                Dim shortened = ShortURL(myurl).ToUpper
                Dim existingCache = publicvars.mycache.GetCacheValue(shortened)
                ' A cache hit is used only when Cached is set and NeedUpdateCacheData is not, so
                ' that flag clears the key before a fresh fetch.
                If Cached AndAlso Not publicvars.NeedUpdateCacheData AndAlso Not existingCache Is Nothing Then
                    GroupCalls.ClearAsyncAttempts(shortened)
                    Return existingCache
                End If

                ' This runs whenever NeedUpdateCacheData is set, so the stale entry is removed
                ' even when Cached is False.
                If publicvars.NeedUpdateCacheData Then
                    publicvars.mycache.ClearKeys({shortened})
                End If

                Dim WebResponseStr As String
                If WaitList Then
                    ' A non-Nothing result from the wait list ends the call here, with no direct
                    ' request and no async-attempt cleanup.
                    Dim WaitListResponse = GroupCalls.TryEnqueueAsync(myurl, shortened)
                    If Not WaitListResponse Is Nothing Then
                        Return WaitListResponse
                    End If
                End If

                ' The encrypted username is appended as a "u" query parameter to the full URL,
                ' while the cache key remains based on the URL without it.
                Dim appendForUser As String = String.Format("{0}?u={1}", myurl, publicvars.NorriRiaEncryptedUsername)

                WebResponseStr = Common.WebRequestHelper.GetShortString(appendForUser)

                ' The async-attempt record for the key is cleared after a successful fetch as well
                ' as on a cache hit.
                If Cached Then publicvars.mycache.Add(shortened, WebResponseStr, True)
                GroupCalls.ClearAsyncAttempts(shortened)
                Return WebResponseStr
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Passes the string straight to Common.Compression.Decompress and returns that result.
        ''' </summary>
        Public Shared Function decomp(mystr As String)
            Return Common.Compression.Decompress(mystr)
        End Function

        ''' <summary>
        ''' Replaces both "." and "," with the current culture's decimal separator, then parses. In
        ''' a culture using ",", "3.5" becomes "3,5" and parses as 3.5. A value carrying both marks,
        ''' such as "1,234.5", ends up with two separators and fails to parse.
        ''' </summary>
        Public Shared Function GetDouble(doublestring As String) As Double
            Dim mydecimalseparator As String = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            Dim fixeddoublestring As String = Replace(Replace(doublestring, ".", mydecimalseparator), ",", mydecimalseparator)
            Dim d As Double
            ' A failed TryParse leaves d at 0, so unparseable text returns 0 rather than raising
            ' an error.
            Double.TryParse(fixeddoublestring, d)
            Return d
        End Function
        ''' <summary>
        ''' Returns NaN for blank or non-numeric input and uses GetDouble under non-English
        ''' cultures. Under English, it keeps only digits and points and reapplies a leading minus
        ''' sign.
        ''' </summary>
        Public Shared Function GetNumericValue(value As String) As Double
            Try
                value = GeneralFunctions.normalizeDecimalSeparator(value)
                If String.IsNullOrWhiteSpace(value) OrElse Not IsNumeric(value) Then
                    Return Double.NaN
                End If

                ' Cultures whose language is not English skip the digit filter below and rely on
                ' GetDouble's separator swap.
                If System.Globalization.CultureInfo.CurrentCulture.TwoLetterISOLanguageName <> "en" Then
                    Return GetDouble(value)
                End If

                ' Everything except digits and "." is removed, including thousands commas and
                ' signs. For example, "-1,234.5" becomes "1234.5".
                Dim exp As New Regex("[^.0-9]")
                Dim ret As String = exp.Replace(value, "")
                ' A leading point gets a zero in front, so the text after it is read as a fraction.
                If Left(ret, 1) = "." Then
                    ret = "0" & ret
                End If

                Dim d As Double = Convert.ToDouble(ret)
                ' The sign is taken from the trimmed original text, so "-1,234.5" ends as -1234.5.
                ' A minus sign anywhere else is dropped by the filter.
                If Left(value.Trim(), 1) = "-" Then d *= -1
                Return d
            Catch ex As Exception
                Return value
            End Try
        End Function
        ''' <summary>
        ''' Passes the license text to Licensing.ApplyLicense.
        ''' </summary>
        Public Shared Function StoreLicense(license As String) As String

            Licensing.ApplyLicense(license)

        End Function
        ''' <summary>
        ''' Returns True only when the endpoint's text is exactly "True". Any other text, and any
        ''' exception, gives False. A non-empty urlstringforapi replaces the configured base URL.
        ''' </summary>
        Public Shared Function FSSubscriptionIDActive(LicenseKey As String, Optional urlstringforapi As String = "") As Boolean
            Dim myurlforapi As String = publicvars.mainurlforapisetting
            Dim x As String

            If urlstringforapi <> "" Then myurlforapi = urlstringforapi
            ' Each "/" in the key is replaced with "norriRia", so the key stays a single path
            ' segment.
            LicenseKey = Replace(LicenseKey, "/", "norriRia")
            Try
                ' The call goes through the memoizing fetch, with 300 passed as its second
                ' argument.
                x = GroupCalls.FetchControlPlaneMemo(myurlforapi & "FSSubscriptionActive/" & LicenseKey, 300)
                If x = "True" Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Builds a CryptoLicense bound to registry storage with the embedded public key and
        ''' removes the stored license. It always returns the same confirmation text.
        ''' </summary>
        Public Shared Function RemoveLicense() As String
            Dim PublicKey As String = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="
            Dim license = New CryptoLicense(LicenseStorageMode.ToRegistry, PublicKey)
            license.Remove()
            Return "The license is now removed."
        End Function
        ''' <summary>
        ''' Reduces HTML to plain text through an ordered series of regex replacements. Whitespace
        ''' is normalized first, then head, script and style blocks are dropped. Block tags become
        ''' tabs or line breaks, remaining tags and entities are removed, and runs of breaks and
        ''' tabs are collapsed. On any exception, including a Nothing source, it returns source
        ''' unchanged.
        ''' </summary>
        Public Shared Function StripHTML(ByVal source As String) As String
            Try
                Dim result As String

                ' Remove HTML Development formatting
                ' Replace line breaks with space
                ' because browsers inserts space
                result = source.Replace(vbCr, " ")
                ' Replace line breaks with space
                ' because browsers inserts space
                result = result.Replace(vbLf, " ")
                ' Remove step-formatting
                result = result.Replace(vbTab, String.Empty)
                ' Remove repeating spaces because browsers ignore them
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                                                                      "( )+", " ")

                ' Remove the header (prepare first by clearing attributes)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*head([^>])*>", "<head>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<( )*(/)( )*head( )*>)", "</head>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                ' CR and LF were turned into spaces earlier, so "." in this pattern can reach
                ' across what were separate lines of the source.
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<head>).*(</head>)", String.Empty, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' remove all scripts (prepare first by clearing attributes)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*script([^>])*>", "<script>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<( )*(/)( )*script( )*>)", "</script>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<script>).*(</script>)", String.Empty, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' remove all styles (prepare first by clearing attributes)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*style([^>])*>", "<style>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<( )*(/)( )*style( )*>)", "</style>", _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(<style>).*(</style>)", String.Empty, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' insert tabs in spaces of <td> tags
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*td([^>])*>", vbTab, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' insert line breaks in places of <BR> and <LI> tags
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*br( )*>", vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*li( )*>", vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' insert line paragraphs (double line breaks) in place
                ' if <P>, <DIV> and <TR> tags
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*div([^>])*>", vbCr & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*tr([^>])*>", vbCr & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<( )*p([^>])*>", vbCr & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' Remove remaining tags like <a>, links, images,
                ' comments etc - anything that's enclosed inside < >
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "<[^>]*>", String.Empty, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' replace special characters:
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         " ", " ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' Named entities are mapped before the catch-all "&...;" removal below, otherwise
                ' that rule would delete them.
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&bull;", " * ", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&lsaquo;", "<", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&rsaquo;", ">", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&trade;", "(tm)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&frasl;", "/", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                ' The "&lt;" and "&gt;" entities are decoded only after all tags have been
                ' stripped, so a "<" that came from text is not removed as a tag.
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&lt;", "<", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&gt;", ">", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&copy;", "(c)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&reg;", "(r)", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                ' Remove all others.
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "&(.{2,6});", String.Empty, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' make line breaking consistent
                result = result.Replace(vbLf, vbCr)

                ' Remove extra line breaks and tabs:
                ' replace over 2 breaks with 2 and over 4 tabs with 4.
                ' Prepare first to remove any whitespaces in between
                ' the escaped characters and remove redundant tabs in between line breaks
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbCr & ")( )+(" & vbCr & ")", vbCr & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                ' These passes strip spaces between break and tab characters so the run-collapsing
                ' loop below sees contiguous runs.
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbTab & ")( )+(" & vbTab & ")", vbTab & vbTab, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbTab & ")( )+(" & vbCr & ")", vbTab & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbCr & ")( )+(" & vbTab & ")", vbCr & vbTab, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbCr & ")(" & vbTab & ")+(" & vbCr & ")", vbCr & vbCr, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                result = System.Text.RegularExpressions.Regex.Replace(result, _
                         "(" & vbCr & ")(" & vbTab & ")+", vbCr & vbTab, _
                         System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                ' Remove multiple breaks and tabs
                Dim breaks As String = vbCr & vbCr & vbCr
                Dim tabs As String = vbTab & vbTab & vbTab & vbTab & vbTab
                ' The loop bound is fixed from the length at loop entry. Each pass collapses runs
                ' of the current length into 2 breaks or 4 tabs, then lengthens the search strings
                ' by one. For example, a run of 5 CRs becomes 2 on the first pass, since the
                ' search string of 3 CRs matches within the run.
                For index As Integer = 0 To result.Length - 1
                    result = result.Replace(breaks, vbCr & vbCr)
                    result = result.Replace(tabs, vbTab & vbTab & vbTab & vbTab)
                    breaks &= Convert.ToString(vbCr)
                    tabs &= Convert.ToString(vbTab)
                Next

                Return result
            Catch
                Return source
            End Try
        End Function

        ''' <summary>
        ''' These three getters return the stored DownloadedDataPlacement, CheckForUpdates and guser
        ''' settings as untyped values.
        ''' </summary>
        Public Shared Function getSettingdata()

            Return My.Settings.DownloadedDataPlacement

        End Function
        Public Shared Function getSettingupdates()
            Return My.Settings.CheckForUpdates
        End Function
        Public Shared Function getSettingguser()
            Return My.Settings.guser
        End Function


        ''' <summary>
        ''' Returns True only when the query result is non-empty. An exception during the comparison
        ''' is swallowed and leaves False.
        ''' </summary>
        Public Shared Function lic_exists_in_db(license_key As String) As Boolean
            Dim exists As Boolean = False
            ' Single quotes in the key are doubled so they remain inside the SQL string literal.
            Dim licquery = "Select Top 1 LS_LicenseCode from norriria.dbo.licLicenseManagement where LS_LicenseCode ='" & Replace(license_key, "'", "''") & "';"
            Dim res = (AddinModule.CurrentInstance.RunDBReturnValue(licquery, ""))
            Try
                If res <> "" Then
                    exists = True
                End If
            Catch
            End Try

            Return exists

        End Function

        ''' <summary>
        ''' Builds a diagnostic string of "label##value##" pairs: the API base URL, the raw
        ''' FSSubscriptionActive response and the stored license status.
        ''' </summary>
        Public Shared Function mxls_debug(LicenseKey As String)
            Dim PublicKey As String = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="
            Dim license = New CryptoLicense(LicenseStorageMode.ToRegistry, PublicKey)
            ' Load reads the stored license from the registry, which fills in the Status read
            ' further down.
            license.Load()
            Dim x = ""
            x = x & "mnurl##" & publicvars.mainurlforapisetting & "##"
            Dim y As String
            Dim client As New System.Net.WebClient
            Dim myfulias As String = publicvars.mainurlforapisetting & "FSSubscriptionActive/" & LicenseKey
            LicenseKey = Replace(LicenseKey, "/", "norriRia")
            ' The key is first rewritten with "/" replaced as in FSSubscriptionIDActive, but this
            ' call uses FetchControlPlane rather than the memoizing fetch, and the response text
            ' is reported as is.
            y = GroupCalls.FetchControlPlane(publicvars.mainurlforapisetting & "FSSubscriptionActive/" & LicenseKey)
            x = x & "fssubactv##" & y & "##"

            x = x & "lcencevld##" & license.Status & "##"

            Return x
        End Function
    End Class
End Class

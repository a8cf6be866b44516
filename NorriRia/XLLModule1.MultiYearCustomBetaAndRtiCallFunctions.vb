' Excel worksheet functions for a partial nested class: multi-year beta and return-correlation
' lookups against a REST service, date conversion helpers, and real-time indicator (RTI) cells fed
' by an RTD server. The beta and correlation functions build a URL under
' publicvars.mainurlforapisetting, fetch it with WebClientAlternative_string, pass the text to
' FormatResult, and turn any exception into "NA". The RTI path runs from RTI_Stream_Value through
' ParseRtiIndex, which reduces the index argument to a spec string. RtiCall then validates its
' arguments, makes sure the symbol is subscribed, pre-buffers bars, builds a topic and calls
' Excel's RTD. RtiCellValue maps the raw RTD result to a cell value.
Imports AddinExpress.XL
Imports LogicNP.CryptoLicensing
Imports System.Runtime.InteropServices

Imports System.Web
Imports Newtonsoft.Json.Linq

Imports Newtonsoft.Json

Imports RestSharp
Imports NorriRia.Common
Imports NorriRia.Forms
Imports AddinExpress.MSO
Imports System.Globalization
Imports Microsoft.Office.Interop.Excel
Imports TicTacTec.TA.Library
Imports MathNet.Numerics.Statistics

Imports System.Net

Partial Public Class XLLModule1
    Inherits ADXXLLModule


#Region "Nested type: XlLContainer"

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Covers 731 days back through yesterday, which is two 365-day years plus one day so that
        ''' a leap day still fits in the window.
        ''' </summary>
        Public Shared Function CustomBetaTwoYears(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY", Optional ByVal ReturnPeriod As String = "daily") As Object


            ' The symbol check runs before the license check, so an invalid symbol returns "NA"
            ' even when no valid license is present.
            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim myclient As New WebClient
            ' Blank text from an empty cell does not trigger the optional default, so empty
            ' strings are mapped to the defaults here explicitly.
            If ReturnPeriod = "" Then ReturnPeriod = "daily"
            Dim httpcontent As String
            Dim stdate As Date = Today.AddDays(-731)
            ' The range ends yesterday, so today's incomplete session is left out of the
            ' computation.
            Dim enddate As Date = Today.AddDays(-1)
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"

            ' Without a valid license the shared msg text is returned in place of a number.
            If IsLicenseValid() Then

                Try
                    ' The path is CustomBeta/symbol/benchmark/period/start/end, with dates written
                    ' as year-month-day without zero padding; for example, month 3 and day 5
                    ' become "-3-5".
                    Dim httpcall As String = publicvars.mainurlforapisetting + "CustomBeta/" + Symbol.Trim + "/" + symbol_Benchmark.Trim + "/" + ReturnPeriod.Trim + "/" & Year(stdate) & "-" & Month(stdate) & "-" & Day(stdate) & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)
                    ' Any failure in the fetch, in CStr or in FormatResult ends in the Catch
                    ' block, which returns "NA".
                    httpcontent = CStr(WebClientAlternative_string(httpcall, True, True))
                    Return FormatResult(httpcontent)
                Catch ex As Exception
                    Return "NA"
                End Try

            Else

                Return msg

            End If

        End Function

        ''' <summary>
        ''' Same request as the two-year version, but 1096 days is 3 × 365 + 1, which spans three
        ''' years including one leap day.
        ''' </summary>
        Public Shared Function CustomBetaThreeYears(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY", Optional ByVal ReturnPeriod As String = "daily") As Object


            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim myclient As New WebClient
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            If ReturnPeriod = "" Then ReturnPeriod = "daily"
            Dim httpcontent As String
            Dim stdate As Date = Today.AddDays(-1096)
            Dim enddate As Date = Today.AddDays(-1)

            If IsLicenseValid() Then

                Try
                    Dim httpcall As String = publicvars.mainurlforapisetting + "CustomBeta/" + Symbol.Trim + "/" + symbol_Benchmark.Trim + "/" + ReturnPeriod.Trim + "/" & Year(stdate) & "-" & Month(stdate) & "-" & Day(stdate) & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)
                    httpcontent = CStr(WebClientAlternative_string(httpcall, True, True))
                    Return FormatResult(httpcontent)
                Catch ex As Exception
                    Return "NA"
                End Try

            Else

                Return msg

            End If




        End Function
        ''' <summary>
        ''' Same request again over 1826 days, which is 5 × 365 + 1 and spans five years with one
        ''' leap day.
        ''' </summary>
        Public Shared Function CustomBetaFiveYears(ByVal Symbol As String, Optional ByVal symbol_Benchmark As String = "SPY", Optional ByVal ReturnPeriod As String = "daily") As Object


            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim myclient As New WebClient
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            If ReturnPeriod = "" Then ReturnPeriod = "daily"

            Dim httpcontent As String
            Dim stdate As Date = Today.AddDays(-1826)
            Dim enddate As Date = Today.AddDays(-1)

            If IsLicenseValid() Then

                Try
                    Dim httpcall As String = publicvars.mainurlforapisetting + "CustomBeta/" + Symbol.Trim + "/" + symbol_Benchmark.Trim + "/" + ReturnPeriod.Trim + "/" & Year(stdate) & "-" & Month(stdate) & "-" & Day(stdate) & "/" & Year(enddate) & "-" & Month(enddate) & "-" & Day(enddate)
                    httpcontent = CStr(WebClientAlternative_string(httpcall, True, True))
                    Return FormatResult(httpcontent)
                Catch ex As Exception
                    Return "NA"
                End Try
            Else

                Return msg

            End If
        End Function
        ''' <summary>
        ''' The caller's dates are sent exactly as given, in the same unpadded year-month-day form;
        ''' the service decides what the range means.
        ''' </summary>
        Public Shared Function CustomBetaCustomDates(ByVal Symbol As String, ByVal StartDate As Date, ByVal EndDate As Date, Optional ByVal symbol_Benchmark As String = "SPY", Optional ByVal ReturnPeriod As String = "daily") As Object


            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim myclient As New WebClient
            If symbol_Benchmark = "" Then symbol_Benchmark = "SPY"
            If ReturnPeriod = "" Then ReturnPeriod = "daily"

            If IsLicenseValid() Then

                Try
                    Dim httpcontent As String
                    ' Only the URL differs from the fixed-window variants: StartDate and EndDate
                    ' take the place of the computed window.
                    Dim httpcall As String = publicvars.mainurlforapisetting + "CustomBeta/" + Symbol.Trim + "/" + symbol_Benchmark.Trim + "/" + ReturnPeriod.Trim + "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                    httpcontent = CStr(WebClientAlternative_string(httpcall, True, True))
                    Return FormatResult(httpcontent)
                Catch ex As Exception
                    Return "NA"
                End Try
            Else

                Return msg

            End If

        End Function
        ''' <summary>
        ''' Unlike the beta functions, the symbols are not run through CheckSymbol and no date range
        ''' is sent. A Nothing symbol throws on Trim, which the Catch block turns into "NA".
        ''' </summary>
        Public Shared Function StockReturnCorelationLastOneYear(ByVal Symbol1 As String, ByVal Symbol2 As String) As Object

            Dim myclient As New WebClient

            If IsLicenseValid() Then

                Try
                    Dim httpcontent As String
                    ' The path carries a trailing slash after the second symbol.
                    Dim httpcall As String = publicvars.mainurlforapisetting + "StockReturnCorelationLastOneYear/" + Symbol1.Trim + "/" + Symbol2.Trim + "/"
                    httpcontent = CStr(WebClientAlternative_string(httpcall, True, True))
                    Return FormatResult(httpcontent)

                Catch ex As Exception
                    Return "NA"
                End Try

            Else

                Return msg

            End If

        End Function

        ''' <summary>
        ''' Stores the flag in the user settings and saves it right away, so the choice persists
        ''' across sessions. A failed save returns "Check inputs".
        ''' </summary>
        Public Shared Function FormatTicks(ByVal TrueOrFalse As Boolean) As String

            Try


                My.Settings.formatticks = TrueOrFalse
                My.Settings.Save()
                Return "Done"


            Catch ex As Exception
                Return "Check inputs"
            End Try


        End Function

        ''' <summary>
        ''' Loads the license stored in the registry, asks the service for subscription info, and
        ''' returns the second '+'-separated part of the answer. For example, "a+bZ+c" yields "b".
        ''' </summary>
        Public Shared Function NorriRiaLicenseExpiry() As Object

            Try
                Dim licensecodes As String = "<CRYPTOLICENSING_VALIDATION_KEY>"

                Dim crypto As New CryptoLicense(LicenseStorageMode.ToRegistry, licensecodes)
                crypto.Load()
                ' Start 1 and count -1 replace every "/" in the license code, so the code fits
                ' into a single path segment of the URL.
                Dim slicensecode As String = Replace(crypto.LicenseCode, "/", "norriRia", 1, -1, CompareMethod.Binary)

                ' Besides being parsed here, the answer is kept in publicvars.subinfo as shared
                ' state.
                publicvars.subinfo = FetchControlPlaneMemo(publicvars.mainurlforapisetting + "SubscriptionInfo/" + slicensecode, 300)

                Dim strs() As String = publicvars.subinfo.Split(New Char() {"+"c})

                ' Fewer than three parts is treated as an unusable answer and returns "NA".
                If strs.Length < 3 Then Return "NA"

                Dim subcat As String
                subcat = strs(1)

                ' Strips a single trailing "Z". If the second part is empty, Mid is called with
                ' start 0 and throws, which the Catch block logs and turns into "NA".
                If Mid(subcat, Len(subcat), 1) = "Z" Then subcat = Mid(subcat, 1, Len(subcat) - 1)
                Return subcat


            Catch ex As Exception

                LogMessageToFile(ex)

                Return "NA"
            End Try


        End Function
        ''' <summary>
        ''' Every rejected input (NaN, infinity, negative or out of range) returns the epoch instead
        ''' of throwing.
        ''' </summary>
        Public Shared Function UnixTimestampToDateTime(ByVal unixTimestamp As Double) As DateTime
            ' Unix timestamp is seconds (or milliseconds, for longer values) past epoch
            Dim dt = New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
            Try
                If Double.IsNaN(unixTimestamp) OrElse Double.IsInfinity(unixTimestamp) Then

                    Return dt

                End If
                ' The length test counts every character of the whole-number part's text,
                ' including a minus sign. So 1700000000 or 1700000000.5 (10 characters) is
                ' read as seconds, while 1700000000000 (13) is read as
                ' milliseconds.
                If Math.Truncate(unixTimestamp).ToString.Length > 10 Then
                    ' A negative value such as -1700000000 has 11 characters and so lands in this
                    ' branch, where it is rejected like any other negative. The upper bound keeps
                    ' AddMilliseconds inside the range DateTime can hold.
                    If unixTimestamp < 0 OrElse unixTimestamp > 253402300799000.0 Then
                        Return dt
                    End If

                    ' The base value already has Utc kind, so ToUniversalTime leaves it unchanged.
                    dt = dt.AddMilliseconds(unixTimestamp).ToUniversalTime()
                Else
                    ' The same guard in seconds keeps AddSeconds from throwing
                    ' ArgumentOutOfRangeException.
                    If unixTimestamp < 0 OrElse unixTimestamp > 253402300799.0 Then
                        Return dt
                    End If

                    dt = dt.AddSeconds(unixTimestamp).ToUniversalTime()
                End If

                Return dt
            Catch ex As Exception

                LogMessageToFile(ex)

                Return New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
            End Try

        End Function
        ''' <summary>
        ''' A DateTime of Unspecified kind is treated as local time by ToUniversalTime before the
        ''' difference is taken.
        ''' </summary>
        Public Shared Function DateTimeToUnixTimestamp(ByVal dateTime As DateTime) As Double

            Dim unixStart = New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
            Dim unixTimeStampInTicks As Long = (dateTime.ToUniversalTime() - unixStart).Ticks
            ' The / operator divides as floating point, so fractional seconds survive; for
            ' example, 15000000 ticks gives 1.5.
            Return CDbl(unixTimeStampInTicks / TimeSpan.TicksPerSecond)

        End Function

        ''' <summary>
        ''' Returns a Date on success and the text "NA" otherwise. The exact format is tried first,
        ''' and a general invariant-culture parse is the fallback.
        ''' </summary>
        Public Shared Function date_text_to_date(date_text As String, format As String) As Object

            Try

                If String.IsNullOrEmpty(date_text) Then Return "NA"

                ' Rewrites the upper-case tokens into .NET's form, so "YYYY-MM-DD" becomes
                ' "yyyy-MM-dd". MM is already the month token, and lower-case mm would mean
                ' minutes. A Nothing format becomes empty and skips the exact parse.
                Dim fmt As String = If(format, "").Replace("YYYY", "yyyy").Replace("DD", "dd")

                Dim parsedDate As Date

                If Not String.IsNullOrEmpty(fmt) AndAlso Date.TryParseExact(date_text.Trim(), fmt,
                    CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDate) Then Return parsedDate

                ' Reached when the exact parse fails or no format was given, so text in a
                ' different layout can still parse.
                If Date.TryParse(date_text.Trim(), CultureInfo.InvariantCulture,
                    DateTimeStyles.None, parsedDate) Then Return parsedDate

                Return "NA"


            Catch ex As Exception

                LogMessageToFile(ex)
                Return "NA"
            End Try

        End Function

        ' =======================================================================
        ' Real-Time Indicator (RTI) functions. These build RTI topics and call
        ' the RTD server directly, which computes the indicator.
        ' =======================================================================

        ' An RTI result cell that is not available yet: #N/A.
        Private Shared Function RtiNotAvailable() As Object
            ' Returning the Excel error value, rather than text, makes the cell show #N/A.
            Return ADXExcelError.xlErrorNA
        End Function

        ' Index parameter: blank means the bar now forming (T0); a number is an
        ' offset (0 = bar now forming, 1 = last completed bar); text such as
        ' "09:30" or a time cell means that time of day. Returns the normalized
        ' spec; validation errors are returned as text so they show in the cell.
        Private Shared Function ParseRtiIndex(index As Object, ByRef spec As String) As String

            ' Set up front so that spec holds the default offset "0" on every early return.
            spec = "0"
            Dim minuteOfDay As Integer

            If IsNothing(index) OrElse TypeOf index Is DBNull OrElse TypeOf index Is System.Reflection.Missing Then
                Return ""   ' default: the bar now forming
            End If

            ' An error in a referenced cell reaches this function as an ADXExcelError and is
            ' reported as text.
            If TypeOf index Is ADXExcelError Then
                Return "Index cell contains an error"
            End If

            If TypeOf index Is String Then
                Dim indexText As String = CStr(index).Trim()
                If indexText = "" Then Return ""
                Dim parsedOffset As Integer
                ' An offset typed as text, such as "2", becomes spec "2", the same as the number
                ' 2. Text that is not an integer is tried as a time of day.
                If Integer.TryParse(indexText, NumberStyles.Integer, CultureInfo.InvariantCulture, parsedOffset) Then
                    ' Offset number carried as text.
                    If parsedOffset < 0 Then
                        Return "Index must be a bar offset (0 = bar now forming, 1 = last completed bar) or a time such as ""09:30"""
                    End If
                    spec = parsedOffset.ToString(CultureInfo.InvariantCulture)
                    Return ""
                ElseIf RtiTime.TryParseTimeOfDay(indexText, minuteOfDay) Then
                    Return RtiTimeSpec(minuteOfDay, spec)
                Else
                    Return "Index must be a bar offset (0 = bar now forming, 1 = last completed bar) or a time such as ""09:30"""
                End If
            End If

            If TypeOf index Is Date Then
                Return RtiTimeSpec(RtiTime.MinuteOfDay(CDate(index)), spec)
            End If

            ' A whole number, such as 3.0, is an offset and gives "3". A non-whole number is
            ' handed to RtiTime.TryParseTimeOfDay, which decides whether it is a time.
            If IsNumeric(index) Then
                Dim numberValue As Double = CDbl(index)
                If numberValue < 0 Then
                    Return "Index must be a bar offset (0 = bar now forming, 1 = last completed bar) or a time such as ""09:30"""
                End If
                If numberValue = Math.Floor(numberValue) Then
                    spec = CInt(numberValue).ToString(CultureInfo.InvariantCulture)
                    Return ""
                End If
                If RtiTime.TryParseTimeOfDay(numberValue, minuteOfDay) Then
                    Return RtiTimeSpec(minuteOfDay, spec)
                End If
            End If

            Return "Index must be a bar offset (0 = bar now forming, 1 = last completed bar) or a time such as ""09:30"""

        End Function

        ''' <summary>
        ''' Like ParseRtiIndex, but it accepts only a time of day and returns either the T spec or
        ''' an error message.
        ''' </summary>
        Private Shared Function ParseRtiTime(time As Object, ByRef spec As String) As String
            Dim minuteOfDay As Integer
            If RtiTime.TryParseTimeOfDay(time, minuteOfDay) Then
                Return RtiTimeSpec(minuteOfDay, spec)
            End If
            Return "Time must be a time of day in ET such as ""09:35"", or a cell containing a time"
        End Function

        Private Shared Function RtiTimeSpec(minuteOfDay As Integer, ByRef spec As String) As String
            ' 570 is 9 × 60 + 30 and 960 is 16 × 60. So 15:59 gives minute 959 and spec "T959",
            ' while 16:00 gives 960 and is rejected.
            If minuteOfDay < 570 OrElse minuteOfDay >= 960 Then   ' 09:30 to 15:59
                Return "Time must be in the regular session, 09:30 to 15:59 ET"
            End If
            spec = "T" & minuteOfDay.ToString(CultureInfo.InvariantCulture)
            Return ""
        End Function

        ' Builds an RTI RTD topic and calls the RTD server directly.
        Private Shared Function RtiCall(kind As String, symbol As String, interval As Integer,
                                        lookback As Integer, field As String, component As String,
                                        indexSpec As String) As Object

            ' The WorksheetFunction object is taken before the Try so that the Finally block can
            ' release it on every path.
            Dim wf As WorksheetFunction = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction
            Try
                If Not IsLicenseValid() Then Return msg
                ' The quote feed object must exist and be active, because it supplies the RTD
                ' symbols used below.
                If publicvars.QuoteMedia Is Nothing OrElse Not publicvars.QuoteMedia.IsActive Then
                    Return "QuoteMedia is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>QuoteMedia and configure."
                End If
                If Not CheckSymbol(symbol) Then Return "NA"

                ' An interval of 0, as from a blank cell, means 5 minutes.
                If interval = 0 Then interval = 5
                If interval < 1 OrElse interval > 1440 Then Return "Interval must be between 1 and 1440 minutes"
                If lookback < 0 OrElse lookback > 200 Then Return "Lookback must be between 2 and 200 bars"
                ' The per-kind default replaces 0 only after the 0-to-200 range check has passed.
                If lookback = 0 Then lookback = RtiEngine.DefaultLookback(kind)
                ' Indicator kinds need at least two bars, except vwap, obv and ad; non-indicator
                ' kinds such as field lookups accept a lookback of 1.
                If lookback < 2 AndAlso RtiEngine.IndicatorKinds.Contains(kind) AndAlso kind <> "vwap" AndAlso kind <> "obv" AndAlso kind <> "ad" Then
                    Return "Lookback must be between 2 and 200 bars"
                End If

                Dim fieldKey As String = If(field, "").Trim().ToUpperInvariant()
                ' The field key is compared in upper case and the component key in lower case,
                ' matching the forms used in the topic.
                Dim componentKey As String = If(component, "").Trim().ToLowerInvariant()

                ' A price component given as the field argument becomes the
                ' component, with LAST as the field.
                If fieldKey <> "" AndAlso Array.IndexOf(RtiComponentNames, fieldKey) >= 0 Then
                    If componentKey = "" Then componentKey = fieldKey.ToLowerInvariant()
                    fieldKey = "LAST"
                End If
                If fieldKey = "" Then fieldKey = "LAST"
                If Array.IndexOf(RtiFieldNames, fieldKey) < 0 Then
                    ' The message echoes the caller's original field text, not the normalized key.
                    Return "Unknown field '" & field & "'. Use Last, Open, High, Low, Close, Volume, VWAP or Time"
                End If

                Dim rtdSymbol As String = publicvars.QuoteMedia.ConvertSyntaxString(symbol.ToUpper().Trim())
                ' An offline symbol is queued and a refresh is flagged, but the call still goes
                ' on; the RTD result may be not available until data starts arriving.
                If publicvars.QuoteMedia.GetRtdSymbolStatus(rtdSymbol) = SymbolStatus.Offline Then
                    publicvars.QuoteMedia.QueueRTDSymbols({rtdSymbol})
                    publicvars.QuoteMedia.RTDRequireSymbolsRefresh = True
                End If

                ' Pre-buffer the sessions the indicator needs.
                If kind <> "status" Then RtiBarStore.Touch(rtdSymbol, RtiEngine.SessionsNeeded(kind, interval, lookback, RtiEngine.IndexDepth(indexSpec)))

                Dim topic As String = RtiEngine.BuildTopic(kind, rtdSymbol, lookback, interval, fieldKey, componentKey, indexSpec)

                ' Call the RTD server directly.
                Dim rtiValue As Object = wf.RTD("norriria.norriRiartd", "", "RealTimeIndicator", topic, "#", "#", "#", "#")
                Return RtiCellValue(rtiValue)
            Catch ex As Exception
                LogMessageToFile(ex)
                Return "ERR"
            Finally
                ' Releasing the COM wrapper on every call, including failures, keeps each
                ' recalculation from holding its own reference to WorksheetFunction.
                If Runtime.InteropServices.Marshal.IsComObject(wf) Then Runtime.InteropServices.Marshal.ReleaseComObject(wf)
            End Try
        End Function

        ' Option-strike RTI call: the topic is resolved server-side against the
        ' latest option chain.
        Private Shared Function RtiOptionCall(symbol As String, numSpec As String, expirationSpec As String) As Object
            Dim wf As WorksheetFunction = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction
            Try
                ' Specs containing '#' or '|' are rejected before any topic is built from them.
                If numSpec.IndexOf("#"c) >= 0 OrElse numSpec.IndexOf("|"c) >= 0 Then
                    Return "NumberOfStrike must be a number, atm, itm_call_n, otm_call_n, itm_put_n, otm_put_n, near_x or <pct>_percent_poa_above_call"
                End If
                Dim rtdSymbol As String = publicvars.QuoteMedia.ConvertSyntaxString(symbol.ToUpper().Trim())
                If publicvars.QuoteMedia.GetRtdSymbolStatus(rtdSymbol) = SymbolStatus.Offline Then
                    publicvars.QuoteMedia.QueueRTDSymbols({rtdSymbol})
                    publicvars.QuoteMedia.RTDRequireSymbolsRefresh = True
                End If
                ' The strike spec goes in the field slot and the expiration in the component slot;
                ' lookback and interval are 0, and the index is "0".
                Dim topic As String = RtiEngine.BuildTopic("strikenext", rtdSymbol, 0, 0, numSpec, expirationSpec, "0")
                Dim rtiValue As Object = wf.RTD("norriria.norriRiartd", "", "RealTimeIndicator", topic, "#", "#", "#", "#")
                Return RtiCellValue(rtiValue)
            Catch ex As Exception
                LogMessageToFile(ex)
                Return "ERR"
            Finally
                If Runtime.InteropServices.Marshal.IsComObject(wf) Then Runtime.InteropServices.Marshal.ReleaseComObject(wf)
            End Try
        End Function

        ' Translates the RTD server result into a value suitable for an Excel cell:
        ' nothing or an empty result = not available yet (#N/A); an error string
        ' has its "#ERR:" prefix removed.
        Private Shared Function RtiCellValue(result As Object) As Object
            ' Any result that is not a string, such as a number or a date, passes through
            ' unchanged.
            If result Is Nothing Then Return RtiNotAvailable()
            If TypeOf result Is String Then
                Dim text As String = CStr(result)
                If text = "" OrElse text = "#N/A" Then Return RtiNotAvailable()
                ' The five-character prefix is removed, so "#ERR:No data" shows as "No data" in
                ' the cell.
                If text.StartsWith("#ERR:", StringComparison.Ordinal) Then Return text.Substring(5)
            End If
            Return result
        End Function

        ' Value of a bar field for the selected bar offset (0 = bar now
        ' forming, 1 = last completed bar) for a symbol. Example:
        '    =RTI_STREAM_VALUE("AAPL", 5, 50, "Last")
        '    =RTI_STREAM_VALUE("AAPL", 15, , "VWAP")
        '    =RTI_STREAM_VALUE("AAPL", , 1, "LAST", 2)
        Public Shared Function RTI_Stream_Value(symbol As String, Optional interval As Integer = 5,
                                                Optional lookback As Integer = 50, Optional field As String = "Last",
                                                Optional index As Object = Nothing) As Object
            ' The index is parsed first, so an index error appears in the cell before any license
            ' or feed check runs.
            Dim indexSpec As String = "0"
            Dim indexError As String = ParseRtiIndex(index, indexSpec)
            If indexError <> "" Then Return indexError
            ' "Time" in any letter case routes to the time kind with the field key TIME. Every
            ' other field, including Nothing, goes to the field kind and is normalized in RtiCall.
            If String.Equals(If(field, ""), "Time", StringComparison.OrdinalIgnoreCase) Then
                Return RtiCall("time", symbol, interval, lookback, "TIME", "", indexSpec)
            End If
            Return RtiCall("field", symbol, interval, lookback, field, "", indexSpec)
        End Function




    End Class

#End Region

End Class

' Exposes shared worksheet functions on the nested container class, each returning one market,
' profile or scoring value fetched from a remote API. Nearly every function follows the same
' pipeline. It validates the symbol with ExcelHelper.CheckSymbol and checks the licence. It then
' builds a URL by appending an endpoint name and the arguments to publicvars.mainurlforapisetting,
' fetches it through WebClientAlternative_string, and passes the text through
' GeneralFunctions.FormatResult. Failures come back as plain strings rather than Excel errors:
' "NA" for a rejected symbol or any exception during the request, and the shared msg value when
' the licence check fails. The functions keep no state between calls, so each call that fetches
' data issues its own request.
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports System.Net
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports AddinExpress.RTD
Imports System.Timers
Imports EO.WebBrowser
Imports AddinExpress.RTD.XL
Imports EO.WebEngine
Imports System.Net.Http
Imports NorriRia.Common
Imports Newtonsoft.Json.Schema
Imports Newtonsoft.Json
Imports System.Drawing
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports System.Data.SqlClient
Imports NorriRia.Forms
Imports System.Web
Imports System.Security.Cryptography
Imports Newtonsoft.Json.Linq

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer

#Region "New Functions"


        ''' <summary>
        ''' Returns the formatted response of the MarketCap_Real_time endpoint. The symbol check
        ''' runs before the licence check, so an invalid symbol shows "NA" even for an unlicensed
        ''' user. Neither check sits inside the Try, so an exception thrown by either one reaches
        ''' the caller instead of becoming "NA".
        ''' </summary>
        Public Shared Function MarketCap_Real_time(Symbol As String)


            ' A False result from CheckSymbol stops the call before the licence check or any
            ' network work.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                ' The shared msg value is returned unchanged as the cell result whenever the
                ' licence is not valid.
                Return msg
            End If
            Dim vp As String
            Try
                ' The symbol is trimmed but its case is kept. For example, " abc " produces the
                ' base URL followed by "MarketCap_Real_time/abc". The Rank functions below also
                ' upper-case the symbol.
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "MarketCap_Real_time/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                ' Any exception from the request or from FormatResult is swallowed here, so
                ' network failures and formatting failures look identical in the cell.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline as MarketCap_Real_time, against the Exchange endpoint. The endpoint
        ''' segment is sent exactly as written, so renaming it changes the request path.
        ''' </summary>
        Public Shared Function Exchange(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "Exchange/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Fetches one value addressed by four path segments: symbol, metric, statistic and
        ''' profile, in that order. Only Symbol is trimmed. The other three are concatenated
        ''' verbatim with no trimming or encoding, so spaces or a slash inside them change the path
        ''' that is sent. For example, ("abc","x","y","z") requests "profile_value/abc/x/y/z".
        ''' </summary>
        Public Shared Function ProfileValue(Symbol As String, metric As String, statistic As String, profile As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            ' The licence check comes after symbol validation here as well, so "NA" takes
            ' precedence over msg when both checks would fail.
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "profile_value/" & Symbol.Trim & "/" & metric & "/" & statistic & "/" & profile, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Takes no arguments, so there is no symbol to validate and the licence check is the only
        ''' gate before the request. Every call goes to the fixed "inflation" path with nothing
        ''' appended.
        ''' </summary>
        Public Shared Function Inflation()
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "inflation", True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns whatever FormatResult produces from the isOptionable response. No conversion to
        ''' a Boolean happens in this method, so the cell shows the formatted server result.
        ''' </summary>
        Public Shared Function IsOptionable(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                ' The endpoint segment is camel-cased ("isOptionable/"), unlike the Pascal-cased
                ' segments such as "Exchange/", and must be kept exactly as written.
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "isOptionable/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Fetches a ready-made score from the altmanZScore endpoint. Nothing is computed locally;
        ''' the score is whatever the server returns, after FormatResult.
        ''' </summary>
        Public Shared Function AltmanZScore(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "altmanZScore/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline as AltmanZScore, using the beneishMScore endpoint. Only the path segment
        ''' differs between the score functions.
        ''' </summary>
        Public Shared Function BeneishMScore(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "beneishMScore/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline as the other score functions, with the pitrioskiFScore endpoint. The
        ''' method name and the path segment use the same spelling, and the request only works if
        ''' the server expects that exact segment.
        ''' </summary>
        Public Shared Function PitrioskiFScore(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "pitrioskiFScore/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Unlike the profile functions, this one upper-cases the trimmed symbol before building
        ''' the path. For example, " abc " requests "valueScore/ABC", so the server always receives
        ''' an upper-case symbol whatever case was typed in the cell.
        ''' </summary>
        Public Shared Function RankValue(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim fresult As String
            Try
                ' The Trim runs before ToUpper. Only surrounding spaces are removed; inner spaces
                ' stay in the path.
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "valueScore/" & Symbol.Trim.ToUpper, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same shape as RankValue, requesting "qualityScore/" plus the upper-cased symbol. The
        ''' symbol check and then the licence check gate the request in that order.
        ''' </summary>
        Public Shared Function RankQuality(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim fresult As String
            Try
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "qualityScore/" & Symbol.Trim.ToUpper, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Appends a fixed "/cs" segment after the upper-cased symbol. For example, " abc "
        ''' requests "technicalScore/ABC/cs". That suffix is hard-coded and cannot be changed from
        ''' the sheet.
        ''' </summary>
        Public Shared Function RankTechnical(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim fresult As String
            Try
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "technicalScore/" & Symbol.Trim.ToUpper & "/cs", True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same shape as the other Rank functions, requesting "overallScore/" plus the upper-cased
        ''' symbol. The result is passed through FormatResult like the others.
        ''' </summary>
        Public Shared Function RankOverall(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim fresult As String
            Try
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "overallScore/" & Symbol.Trim.ToUpper, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Reverses the usual order of checks: the licence is checked first and the inputs are
        ''' validated afterwards with emptiness tests instead of ExcelHelper.CheckSymbol. A licensed
        ''' user with an empty symbol or metric gets "Please check your inputs" rather than "NA". An
        ''' unlicensed user gets msg whatever the inputs are.
        ''' </summary>
        Public Shared Function QoQGrowth(symbol As String, metric As String)
            Dim myWebClient As WebClient = New WebClient()

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            ' A symbol of Nothing or "" is caught by the first test. Because OrElse
            ' short-circuits, the ToString calls after it run only when symbol is non-empty. A
            ' symbol made only of spaces passes these tests and becomes an empty path segment
            ' after Trim.
            If String.IsNullOrEmpty(symbol) OrElse String.IsNullOrEmpty(symbol.ToString) OrElse String.IsNullOrEmpty(metric.ToString) Then
                Return "Please check your inputs"
            End If
            Dim fresult As String
            Try
                ' The symbol is trimmed and upper-cased, but the metric is sent as typed. For
                ' example, ("abc","revenue") requests "qoqGrowth/ABC/revenue", and a differently
                ' cased metric produces a different path.
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "qoqGrowth/" & symbol.Trim.ToUpper & "/" & metric, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Mirrors QoQGrowth against the yoyGrowth endpoint: licence first, then the input check,
        ''' then the request. The two functions are kept line-for-line alike, so a change to one
        ''' normally belongs in both.
        ''' </summary>
        Public Shared Function YoYGrowth(symbol As String, metric As String)
            Dim myWebClient As WebClient = New WebClient()

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If String.IsNullOrEmpty(symbol) OrElse String.IsNullOrEmpty(symbol.ToString) OrElse String.IsNullOrEmpty(metric.ToString) Then
                Return "Please check your inputs"
            End If
            Dim fresult As String
            Try
                ' As in QoQGrowth, the metric is appended untrimmed after the upper-cased symbol.
                ' For example, ("abc","eps") requests "yoyGrowth/ABC/eps".
                fresult = WebClientAlternative_string(publicvars.mainurlforapisetting & "yoyGrowth/" & symbol.Trim.ToUpper & "/" & metric, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(fresult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Symbol-only pipeline against the DividendFrequency endpoint. The symbol is trimmed but
        ''' not upper-cased before it is appended.
        ''' </summary>
        Public Shared Function DividendFrequency(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "DividendFrequency/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline, requesting "EBITDA/" plus the trimmed symbol. The value comes
        ''' pre-computed from the server and is only passed through FormatResult here.
        ''' </summary>
        Public Shared Function EBITDA(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "EBITDA/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Returns the absolute change from the 52-week low exactly as served. The percentage form
        ''' is a separate endpoint below; no arithmetic links the two in this code.
        ''' </summary>
        Public Shared Function ChangeFrom52_weekLow(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "ChangeFrom52_weekLow/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Percentage counterpart of ChangeFrom52_weekLow, fetched from its own endpoint rather
        ''' than derived from the absolute change or from the 52-week figures.
        ''' </summary>
        Public Shared Function PercentChangeFrom52_weekLow(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "PercentChangeFrom52_weekLow/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline against the FiftyTwo_weekHigh endpoint. A rejected symbol returns "NA"
        ''' before any licence check or request.
        ''' </summary>
        Public Shared Function FiftyTwo_weekHigh(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "FiftyTwo_weekHigh/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Requests the LastTrade_Real_time_WithTime endpoint. The combined price-and-time value is
        ''' formatted by FormatResult; this method does not split it.
        ''' </summary>
        Public Shared Function LastTrade_Real_time_WithTime(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "LastTrade_Real_time_WithTime/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Still validates the symbol, so a bad symbol shows "NA" while an accepted one shows the
        ''' fixed discontinuation text. No licence check or request is made.
        ''' </summary>
        Public Shared Function ChangePercent_Real_time(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function is discontinued, please use other change in percent function."
        End Function

        ''' <summary>
        ''' Same pipeline against the LastTradeSize endpoint. Exceptions from the request become
        ''' "NA", like the others.
        ''' </summary>
        Public Shared Function LastTradeSize(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "LastTradeSize/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Absolute change from the 52-week high, fetched ready-made from the ChangeFrom52_weekHigh
        ''' endpoint.
        ''' </summary>
        Public Shared Function ChangeFrom52_weekHigh(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "ChangeFrom52_weekHigh/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Percentage counterpart of ChangeFrom52_weekHigh. It is an independent request, so the
        ''' two cells may reflect different server responses.
        ''' </summary>
        Public Shared Function PercentChangeFrom52_weekHigh(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "PercentChangeFrom52_weekHigh/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Differs from LastTrade_Real_time_WithTime only in the endpoint segment it appends;
        ''' validation, licensing and formatting are identical.
        ''' </summary>
        Public Shared Function LastTrade_WithTime(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "LastTrade_WithTime/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Requests the LastTrade_PriceOnly endpoint. Whatever FormatResult makes of the response
        ''' is returned as the cell value.
        ''' </summary>
        Public Shared Function LastTrade_PriceOnly(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "LastTrade_PriceOnly/" & Symbol.Trim, True, True)
                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline against the HighLimit endpoint, with the trimmed symbol as the only path
        ''' argument.
        ''' </summary>
        Public Shared Function HighLimit(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "HighLimit/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Companion of HighLimit using the LowLimit endpoint. Apart from that segment, the two
        ''' methods are identical.
        ''' </summary>
        Public Shared Function LowLimit(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "LowLimit/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Requests the DaysRange endpoint. Any range text is formatted by FormatResult and not
        ''' parsed into separate low and high values here.
        ''' </summary>
        Public Shared Function DaysRange(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "DaysRange/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Real-time variant of DaysRange. It differs only in the endpoint segment, so both are
        ''' gated and formatted the same way.
        ''' </summary>
        Public Shared Function DaysRange_Real_time(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "DaysRange_Real_time/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Fetches the 50-day moving average from the server. No price history is read or averaged
        ''' locally.
        ''' </summary>
        Public Shared Function Fifty_dayMovingAverage(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "Fifty_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same pipeline against the TwoHundred_dayMovingAverage endpoint. It returns "NA" on a
        ''' rejected symbol or on any request failure.
        ''' </summary>
        Public Shared Function TwoHundred_dayMovingAverage(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String

            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "TwoHundred_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Absolute change from the 200-day moving average, taken directly from its endpoint rather
        ''' than computed from TwoHundred_dayMovingAverage.
        ''' </summary>
        Public Shared Function ChangeFrom200_dayMovingAverage(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "ChangeFrom200_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Percentage counterpart of ChangeFrom200_dayMovingAverage. It is served by its own
        ''' endpoint, with no local calculation.
        ''' </summary>
        Public Shared Function PercentChangeFrom200_dayMovingAverage(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "PercentChangeFrom200_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Absolute change from the 50-day moving average, fetched from the
        ''' ChangeFrom50_dayMovingAverage endpoint.
        ''' </summary>
        Public Shared Function ChangeFrom50_dayMovingAverage(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "ChangeFrom50_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Percentage counterpart of ChangeFrom50_dayMovingAverage, requested separately with the
        ''' same trimmed symbol.
        ''' </summary>
        Public Shared Function PercentChangeFrom50_dayMovingAverage(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Dim myWebClient As WebClient = New System.Net.WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "PercentChangeFrom50_dayMovingAverage/" & Symbol.Trim, True, True)

                Return NorriRia.Forms.GeneralFunctions.FormatResult(vp)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Unlike the other fetching functions here, Name returns the raw response without passing
        ''' it through FormatResult. It requests the get_StockProfile endpoint with a fixed "Name"
        ''' field segment, for example "get_StockProfile/abc/Name".
        ''' </summary>
        Public Shared Function Name(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim vp As String
            Dim myWebClient As WebClient = New System.Net.WebClient()
            Try
                vp = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_StockProfile/" & Symbol.Trim & "/Name", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            ' Reached only when the request did not throw. vp then holds the unformatted response
            ' text.
            Return vp

        End Function

        ''' <summary>
        ''' The only function here with an explicit As Object. The others omit the As clause, which
        ''' the language also treats as Object. Notes validates the symbol, then returns a fixed
        ''' unavailability message without a licence check or request.
        ''' </summary>
        Public Shared Function Notes(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function is not available."
        End Function

#End Region

    End Class

End Class

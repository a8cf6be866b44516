' Worksheet functions that each fetch one market value for a symbol from a web API: mid price
' (current or on a date), open interest, a max/min/average/sum of a data field over a date range,
' and several implied-volatility measures. Every function takes the same path: CheckSymbol, then
' Licensing.IsLicenseValid, then a URL built on publicvars.mainurlforapisetting, fetched as text
' by WebClientAlternative_string and passed to FormatResult for the cell value. Failures give the
' string "NA" and an invalid license gives the shared msg. The only state involved is that shared
' base URL and message; no function depends on another being called first.
Option Explicit On
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports System.Net.Http
Imports NorriRia.ExcelHelper

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns the mid value for Symbol on the day of OnDate, requested as Historical/{trimmed
        ''' symbol}/{year}-{month}-{day}/mid. No return type is declared, so the result is an Object
        ''' that can be "NA", msg or whatever FormatResult produces.
        ''' </summary>
        Public Shared Function Mid_Historical(Symbol As String, OnDate As Date)

            ' The symbol check runs before the license check, so a rejected symbol yields "NA"
            ' even when the license is invalid; only symbols that pass reach the license gate.
            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            ' An invalid license returns msg rather than "NA", so a cell can show licensing
            ' problems apart from data failures.
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                ' Only year, month and day of OnDate go into the path, so any time-of-day part is
                ' ignored. Month and day pass through ZeroAdded but the year does not, unlike the
                ' implied-volatility functions below.
                url = publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)) & "/mid"
                ' The request text is rebuilt inline here, identical to url. Both True flags are
                ' passed the same way by every function in this class, and the raw response text
                ' goes straight to FormatResult.
                Dim fileBits As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)) & "/mid", True, True)

                webClient.Dispose()
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the current mid for Symbol from get_BidAskLastPrice_quoteResponse/{trimmed
        ''' symbol}/mid; there is no date argument, so each recalculation asks for the latest value.
        ''' </summary>
        Public Shared Function MidPrice(Symbol As String)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                ' Trim removes spaces around the symbol typed in the cell, so " XYZ " and "XYZ"
                ' request the same path.
                url = publicvars.mainurlforapisetting & "get_BidAskLastPrice_quoteResponse/" & Symbol.Trim & "/mid"
                Dim fileBits As String = WebClientAlternative_string(url, True, True)
                webClient.Dispose()
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns open interest from openInterest/{trimmed symbol}; unlike MidPrice there is no
        ''' field suffix after the symbol.
        ''' </summary>
        Public Shared Function OpenInterest(Symbol As String)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                url = publicvars.mainurlforapisetting & "openInterest/" & Symbol.Trim
                Dim fileBits As String = WebClientAlternative_string(url, True, True)
                webClient.Dispose()
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the maximum of DataField for Symbol between StartDate and EndDate. The
        ''' aggregation is named in the path (max), so the server does the calculation and one value
        ''' comes back.
        ''' </summary>
        Public Shared Function custom_dates_high(Symbol As String, StartDate As DateTime, EndDate As DateTime, Optional DataField As String = "close")

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            ' The field is lowercased, so "High", "HIGH" and "high" all request the same path
            ' segment. An empty string falls back to "close", the same as omitting the argument.
            Dim lowcasedatafield As String = DataField.ToLower
            If lowcasedatafield = "" Then
                lowcasedatafield = "close"
            End If
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                ' Example: DataField "High" builds
                ' mxls_db_query/historical/{symbol}/high/max/{start}^{end}, with "^" joining the
                ' two dates. The dates are sent in the order given and are not swapped if
                ' StartDate is later than EndDate.
                url = publicvars.mainurlforapisetting & "mxls_db_query/historical/" & Symbol.Trim & "/" & lowcasedatafield & "/max/" & Year(StartDate) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "^" & Year(EndDate) & "-" & ZeroAdded(Month(EndDate)) & "-" & ZeroAdded(Day(EndDate))

                Dim fileBits As String = WebClientAlternative_string(url, True, True)
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same as custom_dates_high except that the aggregation segment is "min"; any change to
        ''' the URL layout has to be repeated in all four date-range functions.
        ''' </summary>
        Public Shared Function custom_dates_low(Symbol As String, StartDate As DateTime, EndDate As DateTime, Optional DataField As String = "close")

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            Dim lowcasedatafield As String = DataField.ToLower
            If lowcasedatafield = "" Then
                lowcasedatafield = "close"
            End If
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                ' Only the "/min/" segment differs from the high version; field lowering, the
                ' "close" default and the "^" separator are the same.
                url = publicvars.mainurlforapisetting & "mxls_db_query/historical/" & Symbol.Trim & "/" & lowcasedatafield & "/min/" & Year(StartDate) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "^" & Year(EndDate) & "-" & ZeroAdded(Month(EndDate)) & "-" & ZeroAdded(Day(EndDate))

                Dim fileBits As String = WebClientAlternative_string(url, True, True)

                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same date-range request with the aggregation segment "average", giving the mean of
        ''' DataField over the range.
        ''' </summary>
        Public Shared Function custom_dates_average(Symbol As String, StartDate As DateTime, EndDate As DateTime, Optional DataField As String = "close")

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            Dim lowcasedatafield As String = DataField.ToLower
            If lowcasedatafield = "" Then
                lowcasedatafield = "close"
            End If
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                url = publicvars.mainurlforapisetting & "mxls_db_query/historical/" & Symbol.Trim & "/" & lowcasedatafield & "/average/" & Year(StartDate) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "^" & Year(EndDate) & "-" & ZeroAdded(Month(EndDate)) & "-" & ZeroAdded(Day(EndDate))

                Dim fileBits As String = WebClientAlternative_string(url, True, True)
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same date-range request with the aggregation segment "sum", giving the total of
        ''' DataField over the range, for example total volume when DataField is "volume".
        ''' </summary>
        Public Shared Function custom_dates_sum(Symbol As String, StartDate As DateTime, EndDate As DateTime, Optional DataField As String = "close")

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim webClient As New System.Net.WebClient
            Dim lowcasedatafield As String = DataField.ToLower
            If lowcasedatafield = "" Then
                lowcasedatafield = "close"
            End If
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                Dim url As String
                url = publicvars.mainurlforapisetting & "mxls_db_query/historical/" & Symbol.Trim & "/" & lowcasedatafield & "/sum/" & Year(StartDate) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)) & "^" & Year(EndDate) & "-" & ZeroAdded(Month(EndDate)) & "-" & ZeroAdded(Day(EndDate))

                Dim fileBits As String = WebClientAlternative_string(url, True, True)
                Return FormatResult(fileBits)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns implied volatility from ivRankPercentile/iv/{symbol}, either with no date or for
        ''' StartDate. When StartDate is omitted it keeps its default Date value, whose year is 1.
        ''' </summary>
        Public Shared Function ImpliedVolatility(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            ' fileBits is assigned in both branches of the If, so it always has a value when the
            ' Try completes and execution reaches FormatResult.
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ' The year test chooses the request. Year 1 from an omitted StartDate, or any year
                ' before 1978, sends the path without a date; 1978 or later appends
                ' {year}-{month}-{day}.
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/iv/" & Symbol.Trim, True, True)
                Else
                    ' Here the year also passes through ZeroAdded, along with month and day.
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/iv/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)
        End Function

        ''' <summary>
        ''' Same shape as ImpliedVolatility with the segment ivRank1m, including the pre-1978 rule
        ''' that drops the date from the path.
        ''' </summary>
        Public Shared Function ImpliedVolatilityRank1m(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivRank1m/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivRank1m/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)

        End Function

        ''' <summary>
        ''' Same shape with the segment ivPct1m; an omitted StartDate again asks for the value
        ''' without a date.
        ''' </summary>
        Public Shared Function ImpliedVolatilityPct1m(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivPct1m/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivPct1m/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)

        End Function

        ''' <summary>
        ''' Same shape with the segment ivRank1y; only the metric segment differs from the other
        ''' ivRankPercentile functions.
        ''' </summary>
        Public Shared Function ImpliedVolatilityRank1y(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivRank1y/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivRank1y/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)

        End Function

        ''' <summary>
        ''' Same shape with the segment ivPct1y, the last of the ivRankPercentile requests.
        ''' </summary>
        Public Shared Function ImpliedVolatilityPct1y(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivPct1y/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "ivRankPercentile/ivPct1y/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)

        End Function

        ''' <summary>
        ''' Uses the impliedVolatility route instead of ivRankPercentile, with segment iv10d. The
        ''' date handling is the same: before 1978 means no date in the path.
        ''' </summary>
        Public Shared Function ImpliedVolatility10d(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    ' Example: with StartDate omitted the request is
                    ' impliedVolatility/iv10d/{trimmed symbol}, with no trailing slash or date.
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv10d/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv10d/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)
        End Function

        ''' <summary>
        ''' Same as ImpliedVolatility10d with the segment iv20d.
        ''' </summary>
        Public Shared Function ImpliedVolatility20d(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv20d/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv20d/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)
        End Function

        ''' <summary>
        ''' Same as ImpliedVolatility10d with the segment iv30d.
        ''' </summary>
        Public Shared Function ImpliedVolatility30d(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv30d/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv30d/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)
        End Function

        ''' <summary>
        ''' Same as ImpliedVolatility10d with the segment iv60d. As in the other implied-volatility
        ''' functions, FormatResult is outside the Try.
        ''' </summary>
        Public Shared Function ImpliedVolatility60d(Symbol As String, Optional StartDate As Date = Nothing)

            If Not CheckSymbol(Symbol) Then Return "NA"
            Dim fileBits As String
            Dim webClient As New System.Net.WebClient
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                If Year(StartDate) < 1978 Then
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv60d/" & Symbol.Trim, True, True)
                Else
                    fileBits = WebClientAlternative_string(publicvars.mainurlforapisetting & "impliedVolatility/iv60d/" & Symbol.Trim & "/" & ZeroAdded(Year(StartDate)) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate)), True, True)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
            Return FormatResult(fileBits)
        End Function


    End Class

End Class

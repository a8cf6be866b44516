' Worksheet functions that fetch implied-volatility figures, their last-update values and
' currency-pair fields as text from a web API and hand the result back to Excel. Each function
' builds a URL from publicvars.mainurlforapisetting, a fixed path and the caller's arguments,
' downloads it with WebClientAlternative_string and passes the text to
' GeneralFunctions.FormatResult. The volatility functions first validate the symbol with
' ExcelHelper.CheckSymbol and then check Licensing.IsLicenseValid, returning msg when the license
' fails. The currency functions skip the symbol check and go straight to the license check. A
' request failure returns the text "NA" instead of raising an error into the cell, and the
' functions keep no state of their own beyond the shared base URL and msg they read.
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports NorriRia.Common
Imports NorriRia.Forms
Imports NorriRia.My.Resources
Imports AddinExpress.XL
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorriRia.Functions
Imports AddinExpress.RTD

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "XLLContainer"

    Partial Friend Class XLLContainer

#Region "Forward Test Functions"

        ''' <summary>
        ''' Returns the value at the impliedVolatility iv90d path for Symbol, optionally as of
        ''' StartDate. The cell receives "NA" for a rejected symbol or a failed request, msg when
        ''' the license check fails, and otherwise whatever FormatResult makes of the response text,
        ''' which is why the return type is Object.
        ''' </summary>
        Public Shared Function ImpliedVolatility90d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            ' The symbol check runs before the license check, so an invalid symbol yields "NA"
            ' even when no license is valid, and no request is sent in that case.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            ' Without a valid license the function returns msg and never contacts the server; the
            ' URL is built only inside the Else branch.
            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    ' StartDate defaults to Nothing, which for DateTime is DateTime.MinValue with
                    ' year 1, so an omitted date takes the no-date branch; any real date whose
                    ' year is below 1978 is treated the same way and is not sent.
                    If DateAndTime.Year(StartDate) < 1978 Then
                        ' Without a date the URL is the base URL, then impliedVolatility/iv90d/,
                        ' then the trimmed symbol, so a symbol of " XYZ " produces a path ending
                        ' in iv90d/XYZ.
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv90d/" + Symbol.Trim(), True, True)
                    Else
                        ' With a date, the year, month and day each pass through ZeroAdded and are
                        ' joined with hyphens after one more slash, giving a path ending in
                        ' iv90d/XYZ/<year>-<month>-<day>; any time-of-day part of StartDate is
                        ' dropped.
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv90d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    ' Any exception from trimming, building the URL or the request itself comes
                    ' back to the cell as "NA" rather than as an Excel error value.
                    Return "NA"
                End Try
                ' FormatResult runs outside the Try block, so an exception raised while converting
                ' the response is not turned into "NA" and reaches the caller.
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow as ImpliedVolatility90d, reading the impliedVolatility iv6m path; only the
        ''' path segment differs, so a change to the shared steps has to be repeated in each
        ''' function of this region.
        ''' </summary>
        Public Shared Function ImpliedVolatility6m(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    ' Year 1 from an omitted StartDate, or any year before 1978, selects the path
                    ' without a date suffix.
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv6m/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv6m/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow as ImpliedVolatility90d against the impliedVolatility iv1y path.
        ''' </summary>
        Public Shared Function ImpliedVolatility1y(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    ' An omitted StartDate leaves the URL ending in iv1y/ plus the trimmed symbol.
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv1y/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/iv1y/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Fetches the value at impliedVolatility/exErnIv10d for the symbol; symbol validation,
        ''' license check, date suffix and error handling match ImpliedVolatility90d.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility10d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv10d/" + Symbol.Trim(), True, True)
                    Else
                        ' The date suffix is built in year, month, day order, each part through
                        ' ZeroAdded, so the server sees the same hyphenated form as every other
                        ' function here.
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv10d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv20d path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility20d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv20d/" + Symbol.Trim(), True, True)
                    Else
                        ' The date is appended only when its year is 1978 or later; otherwise the
                        ' branch above sends the symbol alone.
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv20d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv30d path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility30d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv30d/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv30d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    ' A failed request gives "NA", the same text as a rejected symbol, so the cell
                    ' does not distinguish the two causes.
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv60d path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility60d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv60d/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv60d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv90d path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility90d(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv90d/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv90d/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv6m path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility6m(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv6m/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv6m/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow for the impliedVolatility/exErnIv1y path.
        ''' </summary>
        Public Shared Function ExEarningsImpliedVolatility1y(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv1y/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/exErnIv1y/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Reads the impliedVolatility updatedAt path with the same date handling; the response
        ''' goes through FormatResult like the volatility figures, so the type placed in the cell
        ''' depends on how FormatResult treats that text.
        ''' </summary>
        Public Shared Function LastUpdatedIvOrats(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/updatedAt/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/updatedAt/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Last-update value from the impliedVolatility ixretra_last_updated path; same date
        ''' handling as LastUpdatedIvOrats.
        ''' </summary>
        Public Shared Function LastUpdatedIvIxretra(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            ' The symbol is still validated first, so an invalid symbol gives "NA" before the
            ' license is consulted.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/ixretra_last_updated/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "impliedVolatility/ixretra_last_updated/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow, but under the ivRankPercentile path with the updatedAt segment instead of the
        ''' impliedVolatility path.
        ''' </summary>
        Public Shared Function LastUpdatedIvrpOrats(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "ivRankPercentile/updatedAt/" + Symbol.Trim(), True, True)
                    Else
                        ' With a date the URL ends in
                        ' ivRankPercentile/updatedAt/<symbol>/<year>-<month>-<day>, built exactly
                        ' as in the other functions.
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "ivRankPercentile/updatedAt/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Last-update value from the ivRankPercentile ixretra_last_updated path; same date
        ''' handling as LastUpdatedIvrpOrats.
        ''' </summary>
        Public Shared Function LastUpdatedIvrpIxretra(Symbol As String, Optional StartDate As DateTime = Nothing) As Object

            ' Symbol validation and the license check come first, in the same order as in
            ' LastUpdatedIvrpOrats.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Try
                    If DateAndTime.Year(StartDate) < 1978 Then
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "ivRankPercentile/ixretra_last_updated/" + Symbol.Trim(), True, True)
                    Else
                        tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "ivRankPercentile/ixretra_last_updated/" + Symbol.Trim() + "/" + ZeroAdded(DateAndTime.Year(StartDate)) + "-" + ZeroAdded(DateAndTime.Month(StartDate)) + "-" + ZeroAdded(DateAndTime.Day(StartDate)), True, True)
                    End If
                Catch ex As Exception
                    ' Any exception while building the URL or fetching is reported as "NA".
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

#End Region


#Region "Currency"


        ''' <summary>
        ''' Returns the Ask field for the currency pair formed by joining Source and Target. There
        ''' is no CheckSymbol call and no trimming here, so spaces or letter case in the arguments
        ''' go into the URL unchanged.
        ''' </summary>
        Public Shared Function Fx_Ask(ByVal Source As String, ByVal Target As String) As Object

            Dim tmp As String

            Dim client As New Net.WebClient

            ' A failed license check returns msg before the pair string is even built.
            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                ' VB string concatenation treats Nothing as an empty string, so a missing Target
                ' leaves just Source as the pair; no length or content check is made on either
                ' part.
                Dim Symbol As String = Source + Target ' "EURGBP"
                Try
                    ' The requested field is the last URL segment, so USD and JPY give a path
                    ' ending in get_currency/USDJPY/Ask; unlike the volatility functions, no date
                    ' can be passed.
                    tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "get_currency/" + Symbol + "/Ask", True, True)
                Catch ex As Exception
                    ' Request failures become "NA", as in the volatility functions.
                    Return "NA"
                End Try
                ' As elsewhere, FormatResult is outside the Try, so errors while formatting are
                ' not converted to "NA".
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow as Fx_Ask, requesting the PreviousClose field for the joined pair.
        ''' </summary>
        Public Shared Function Fx_PreviousClose(ByVal Source As String, ByVal Target As String) As Object

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Dim Symbol As String = Source + Target ' "EURGBP"
                Try
                    ' The pair is joined without a separator, so Source and Target must already be
                    ' in the exact form the server expects.
                    tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "get_currency/" + Symbol + "/PreviousClose", True, True)
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow as Fx_Ask, requesting the Open field.
        ''' </summary>
        Public Shared Function Fx_Open(ByVal Source As String, ByVal Target As String) As Object

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Dim Symbol As String = Source + Target ' "EURGBP"
                Try
                    tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "get_currency/" + Symbol + "/Open", True, True)
                Catch ex As Exception
                    Return "NA"
                End Try
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

        ''' <summary>
        ''' Same flow as Fx_Ask, requesting the DaysHigh field; only the final URL segment
        ''' distinguishes the four currency functions.
        ''' </summary>
        Public Shared Function Fx_DaysHigh(ByVal Source As String, ByVal Target As String) As Object

            Dim tmp As String

            Dim client As New Net.WebClient

            If Licensing.IsLicenseValid = False Then
                Return msg
            Else
                Dim Symbol As String = Source + Target ' "EURGBP"
                Try
                    tmp = WebClientAlternative_string(publicvars.mainurlforapisetting + "get_currency/" + Symbol + "/DaysHigh", True, True)
                Catch ex As Exception
                    Return "NA"
                End Try
                ' The response text passes through FormatResult, like every other function in this
                ' class.
                Return GeneralFunctions.FormatResult(tmp)
            End If

        End Function

#End Region


    End Class

#End Region

End Class

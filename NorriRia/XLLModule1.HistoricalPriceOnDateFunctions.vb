' Exposes worksheet functions, as shared members of the nested XLLContainer class of the add-in
' module, that each fetch one historical market figure for a symbol from a web API and return it
' to the calling cell. Every function takes the same path: validate the symbol with
' ExcelHelper.CheckSymbol, check the licence with Licensing.IsLicenseValid, build a URL under
' publicvars.mainurlforapisetting, fetch it as text through WebClientAlternative_string, and pass
' that text through GeneralFunctions.FormatResult. Date-based functions put the date into the path
' as year-month-day, then a field name and, for some fields, a holiday option segment. Window
' functions such as x_week_high instead append a count given as text. Any exception during the
' request or formatting becomes the string "NA".
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Net.Http
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports System.Net.Sockets
Imports System.Net

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Returns the high for Symbol on OnDate. The path ends in "/High/" plus IncludeHolidays,
        ''' or in "/High/No" when that argument is left empty, so omitting the argument and passing
        ''' "No" request the same URL.
        ''' </summary>
        Public Shared Function High_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            ' The symbol is checked before the licence, so a rejected symbol yields "NA" even when
            ' no valid licence is present.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            ' A failed licence check returns the shared msg value rather than "NA", so a licence
            ' problem shows differently in the cell from a data or network problem.
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                ' Only an exactly empty option is rewritten to "No". Any other text, including
                ' spaces, goes into the path untouched.
                If (IncludeHolidays = "") Then
                    ' Example: Symbol " XYZ " is trimmed to "XYZ". The date is written as Year,
                    ' then Month and Day each passed through ZeroAdded, joined by hyphens. This
                    ' gives Historical/XYZ/<year>-<month>-<day>/High/No after the base URL.
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/High/No", True, True)
                Else
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/High/" + IncludeHolidays, True, True)
                End If
                ' FormatResult decides what the cell receives from the raw response text. The
                ' Object return type lets either that value or the string "NA" go back to the
                ' sheet.
                Return GeneralFunctions.FormatResult(result)

            Catch ex As Exception
                ' Any exception from the request or from formatting is swallowed and reported as
                ' "NA", so in the sheet a network failure looks the same as a missing data point.
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Same flow as High_Historical, with the field segment "Low". The IncludeHolidays handling
        ''' and the "NA" and msg fallbacks match.
        ''' </summary>
        Public Shared Function Low_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                If (IncludeHolidays = "") Then
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Low/No", True, True)
                Else
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Low/" + IncludeHolidays, True, True)
                End If
                Return GeneralFunctions.FormatResult(result)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the closing value. Each branch returns from inside the If. The request adds
        ''' "/No" or the given option after "/Close" by the same empty-means-No rule.
        ''' </summary>
        Public Shared Function Close_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            ' Unlike most functions here, no WebClient is created before this check, so the
            ' licence test is the first work after symbol validation.
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result, strUrl As String
                If (IncludeHolidays = "") Then
                    strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Close"
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Close/No", True, True)

                    Return GeneralFunctions.FormatResult(result)
                Else
                    strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Close"
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Close/" + IncludeHolidays, True, True)
                    Return GeneralFunctions.FormatResult(result)
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the adjusted close under the lowercase field "adj-close". The empty-option
        ''' default appended here is lowercase "no", whereas the High, Low, Close, Bid and Ask
        ''' functions send "No" for the same choice.
        ''' </summary>
        Public Shared Function Adjusted_Close_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            ' The stopwatch runs from before the licence check until after the request. The
            ' elapsed milliseconds go only to Debug output, and only when the request succeeds,
            ' because the Catch skips those lines.
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String

                If (IncludeHolidays = "") Then
                    strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/adj-close"
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/adj-close/no", True, True)
                Else
                    strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/adj-close"
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/adj-close/" + IncludeHolidays, True, True)
                End If
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                ' The timing and Dispose steps above do not affect the returned value, which comes
                ' solely from FormatResult.
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Asks the API for the high over the last weeks weeks. The weeks value is a String
        ''' appended as the final path segment without parsing. For Symbol "XYZ" and weeks "52" the
        ''' path is xweekhigh/XYZ/52, and a non-numeric value is sent to the server unchanged.
        ''' </summary>
        Public Shared Function x_week_high(Symbol As String, weeks As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                ' No date is involved, so ZeroAdded is not used. Only the trimmed symbol and the
                ' count make up the route.
                strUrl = publicvars.mainurlforapisetting + "xweekhigh/" + Symbol.Trim + "/" + weeks
                result = WebClientAlternative_string(strUrl, True, True)
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same as x_week_high, with the xdayhigh route and a day count in days, also appended as
        ''' raw text.
        ''' </summary>
        Public Shared Function x_day_high(Symbol As String, days As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "xdayhigh/" + Symbol.Trim + "/" + days
                result = WebClientAlternative_string(strUrl, True, True)
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Low counterpart of x_week_high, using the xweeklow route with the same text-count rule.
        ''' </summary>
        Public Shared Function x_week_low(Symbol As String, weeks As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "xweeklow/" + Symbol.Trim + "/" + weeks
                result = WebClientAlternative_string(strUrl, True, True)
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Low counterpart of x_day_high, using the xdaylow route. The days value is appended as
        ''' text like the other window counts.
        ''' </summary>
        Public Shared Function x_day_low(Symbol As String, days As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "xdaylow/" + Symbol.Trim + "/" + days
                result = WebClientAlternative_string(strUrl, True, True)
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests a close from months months back through the closehistoricalxmonthsago route. No
        ''' date arithmetic is done here, and the count travels in the path exactly as given.
        ''' </summary>
        Public Shared Function close_historical_x_months_ago(Symbol As String, months As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim stopWatch As Stopwatch = Stopwatch.StartNew()
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "closehistoricalxmonthsago/" + Symbol.Trim + "/" + months
                result = WebClientAlternative_string(strUrl, True, True)
                ws1.Dispose()
                stopWatch.Stop()
                Debug.WriteLine(stopWatch.ElapsedMilliseconds)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Requests traded volume for one date. Unlike the price functions, it takes no holiday
        ''' option, so the path ends at "/Volume" with no trailing segment.
        ''' </summary>
        Public Shared Function Volume_Historical(Symbol As String, OnDate As Date) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Volume"
                ' The request URL is built inline. Any change to the route must be made in this
                ' expression, because it is the one actually fetched.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/Volume", True, True)
                ws1.Dispose()
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same date path as Volume_Historical, with the field "open_interest" and no holiday
        ''' segment.
        ''' </summary>
        Public Shared Function Open_Interest_Historical(Symbol As String, OnDate As Date) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Dim strUrl As String
            Try
                Dim result As String
                strUrl = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/open_interest"
                ' As with volume, only this inline URL is sent, so the field name here controls
                ' what is returned.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/open_interest", True, True)
                ws1.Dispose()
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the bid price for the date through the bid_price field. The holiday option
        ''' follows the same empty-means-"No" rule as High_Historical, and each branch returns from
        ''' inside the If.
        ''' </summary>
        Public Shared Function Bid_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result As String
                ' Because both branches return, execution never reaches past the If on success.
                ' Only an exception leads to the "NA" in the Catch.
                If (IncludeHolidays = "") Then
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/bid_price/No", True, True)
                    Return GeneralFunctions.FormatResult(result)
                Else
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/bid_price/" + IncludeHolidays, True, True)
                    Return GeneralFunctions.FormatResult(result)
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Ask-side counterpart of Bid_Historical, using the ask_price field with identical option
        ''' handling.
        ''' </summary>
        Public Shared Function Ask_Historical(Symbol As String, OnDate As Date, Optional IncludeHolidays As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result As String
                If (IncludeHolidays = "") Then
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/ask_price/No", True, True)
                    Return GeneralFunctions.FormatResult(result)
                Else
                    result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/ask_price/" + IncludeHolidays, True, True)
                    Return GeneralFunctions.FormatResult(result)
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the bid size for the date. Like Volume_Historical, it has no holiday option, so
        ''' the path ends at "/bid_size".
        ''' </summary>
        Public Shared Function Bid_Size_Historical(Symbol As String, OnDate As Date) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result As String
                Dim strUrl As String = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/bid_size"
                ' The fetched URL is assembled inline from the same pieces as the path on the line
                ' above, and the fetched URL determines the result.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/bid_size", True, True)
                ws1.Dispose()
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Ask-side counterpart of Bid_Size_Historical, using the ask_size field and no holiday
        ''' segment.
        ''' </summary>
        Public Shared Function Ask_Size_Historical(Symbol As String, OnDate As Date) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return ("NA")
            End If
            Dim ws1 As New System.Net.WebClient()
            If Not Licensing.IsLicenseValid() Then Return msg
            Try
                Dim result As String
                Dim strUrl As String = publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/ask_size"
                ' As in Bid_Size_Historical, the inline URL passed here is the one fetched, so
                ' route changes belong in this expression.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting + "Historical/" + Symbol.Trim + "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" + ZeroAdded(Day(OnDate)) & "/ask_size", True, True)
                ws1.Dispose()
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class
End Class

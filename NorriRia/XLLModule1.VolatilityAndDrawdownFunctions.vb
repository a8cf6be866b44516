' Worksheet functions that return, for one stock symbol, the standard deviation of returns, the
' drawdown, or the average volume, either over a fixed look-back window or between dates the
' caller gives. Every function runs the same steps in the same order: it checks the symbol with
' ExcelHelper.CheckSymbol, then checks Licensing.IsLicenseValid, and only then fetches data. So a
' rejected symbol yields "NA" even when the license is not valid. Volatility comes from
' mxls_db_query with a window argument. Drawdown and volume come from a URL built on
' mainurlforapisetting and fetched with WebClientAlternative_string. Each result passes through
' GeneralFunctions.FormatResult, and an exception raised during the fetch or the formatting
' becomes "NA".
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports AddinExpress
Imports QuoteMedia.Streamer.Client
Imports System.Net
Imports Newtonsoft.Json
Imports DevExpress.XtraPivotGrid

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    '------------------------------------------------------------------------------
    ' Class that contains the XLL's user-defined functions
    '------------------------------------------------------------------------------

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Declared without an As clause, so it returns Object. That lets one function hand back
        ''' the text "NA", the shared msg value, or whatever FormatResult produces. The window "365"
        ''' is passed as text, in the same argument slot that StockVolatilityCustomDates fills with
        ''' a date range.
        ''' </summary>
        Public Shared Function StockVolatilityOneYear(ByVal Symbol As String)


            ' The symbol check comes first, so a rejected symbol returns "NA" before Licensing is
            ' consulted at all.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            ' When the license is not valid, msg is returned in place of data. This return sits
            ' outside the Try, so the caller sees msg rather than "NA".
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            ' Any exception raised inside this block, by the query or by FormatResult, reaches the
            ' cell as "NA" instead of an error value.
            Try
                ' Trimming keeps padding from the cell out of the query. The trailing arguments
                ' select historical returns, their standard deviation, and a window of "365".
                Dim retdata As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "365")
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function StockVolatilityTwoYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' Same flow as the one-year function, with only the window changed to "730", which
                ' is 2 × 365 with no allowance for leap days.
                Dim retdata As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "730")
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function StockVolatilityThreeYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' The window is "1095", which is 3 × 365.
                Dim retdata As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "1095")
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function StockVolatilityFiveYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' The window is "1825", which is 5 × 365.
                Dim retdata As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "1825")
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' The caller's dates replace the fixed day count. Only the year, month and day of each
        ''' DateTime are used, so any time of day is dropped.
        ''' </summary>
        Public Shared Function StockVolatilityCustomDates(ByVal Symbol As String, ByVal StartDate As DateTime, ByVal EndDate As DateTime)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' Month and day are zero-padded with "D2", so month 3 becomes "03" and day 7
                ' becomes "07". Both ends are written as year-month-day and joined by a caret,
                ' with the start date first.
                Dim datesstr As String = Year(StartDate) & "-" & Month(StartDate).ToString("D2") & "-" & Day(StartDate).ToString("D2") & "^" & Year(EndDate) & "-" & Month(EndDate).ToString("D2") & "-" & Day(EndDate).ToString("D2")
                ' The caret-joined range goes in the same last argument that the fixed-window
                ' variants use for a day count.
                Dim retdata As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", datesstr)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' The window runs from 31 days ago to yesterday, so today is excluded and the two dates
        ''' are 30 days apart. Both dates come from Today, which means the local date at the moment
        ''' of the call.
        ''' </summary>
        Public Shared Function DrawdownThirtyDays(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            Dim StartDate As Date = Today.AddDays(-31)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' Month and day are written unpadded here, so month 3 appears as "3", unlike the
                ' zero-padded range used for volatility. Concatenating the Boolean False writes
                ' the text "False", so the path has the shape Drawdown/SYMBOL/y-m-d/y-m-d/False/
                ' with a closing slash.
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                ' The two True flags are passed unchanged to WebClientAlternative_string, and its
                ' string reply goes straight to FormatResult.
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownThreeMonths(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 91 days ago to yesterday puts the two dates 90 days apart.
            Dim StartDate As Date = Today.AddDays(-91)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownSixMonths(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 181 days ago to yesterday puts the two dates 180 days apart.
            Dim StartDate As Date = Today.AddDays(-181)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownNineMonths(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 271 days ago to yesterday puts the two dates 270 days apart.
            Dim StartDate As Date = Today.AddDays(-271)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownOneYear(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 366 days ago to yesterday puts the two dates 365 days apart. This matches the "365"
            ' used by StockVolatilityOneYear, though that one passes a count rather than dates.
            Dim StartDate As Date = Today.AddDays(-366)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownTwoYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 731 days ago to yesterday puts the two dates 730 days apart.
            Dim StartDate As Date = Today.AddDays(-731)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownThreeYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 1096 days ago to yesterday puts the two dates 1095 days apart, the same count as the
            ' three-year volatility window.
            Dim StartDate As Date = Today.AddDays(-1096)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function DrawdownFiveYears(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 1826 days ago to yesterday puts the two dates 1825 days apart, the same count as the
            ' five-year volatility window.
            Dim StartDate As Date = Today.AddDays(-1826)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' The caller's dates are used as given, with no shift to yesterday. They are written
        ''' unpadded like the fixed drawdown windows, not in the zero-padded caret form of
        ''' StockVolatilityCustomDates.
        ''' </summary>
        Public Shared Function DrawdownCustomDates(ByVal Symbol As String, ByVal StartDate As DateTime, ByVal EndDate As DateTime)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' The URL is built exactly as in the fixed windows, including the trailing False
                ' segment and closing slash. Only the dates differ.
                Dim dbcommand As String = mainurlforapisetting & "Drawdown/" & Symbol.Trim() & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate) & "/" & False & "/"
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' The same request pattern under VolumeAverage/. 8 days ago to yesterday puts the two
        ''' dates 7 days apart.
        ''' </summary>
        Public Shared Function VolumeAverageSevenDays(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            Dim Date1 As Date = Today.AddDays(-8)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' Unlike the drawdown URLs, this path ends right after the end date, with no False
                ' segment and no closing slash. Dates are again unpadded.
                Dim dbcommand As String = mainurlforapisetting & "VolumeAverage/" & Symbol.Trim() & "/" & Year(Date1) & "-" & Month(Date1) & "-" & Day(Date1) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function VolumeAverageFifteenDays(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 16 days ago to yesterday puts the two dates 15 days apart.
            Dim Date1 As Date = Today.AddDays(-16)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                Dim dbcommand As String = mainurlforapisetting & "VolumeAverage/" & Symbol.Trim() & "/" & Year(Date1) & "-" & Month(Date1) & "-" & Day(Date1) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function VolumeAverageThirtyDays(ByVal Symbol As String)


            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim req As New WebClient()
            Dim retdata As String
            ' 31 days ago to yesterday puts the two dates 30 days apart, the same window that
            ' DrawdownThirtyDays uses.
            Dim Date1 As Date = Today.AddDays(-31)
            Dim EndDate As Date = Today.AddDays(-1)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ' Only the VolumeAverage/ prefix and the missing trailing segment set this URL
                ' apart from the thirty-day drawdown request.
                Dim dbcommand As String = mainurlforapisetting & "VolumeAverage/" & Symbol.Trim() & "/" & Year(Date1) & "-" & Month(Date1) & "-" & Day(Date1) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                retdata = WebClientAlternative_string(dbcommand, True, True)
                Return GeneralFunctions.FormatResult(retdata)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


    End Class

End Class

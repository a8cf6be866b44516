' Provides worksheet functions that fetch fund report dates, fund holdings, market-open status,
' lists of trading days, and the open, high, low, close, adjusted close or volume on the last
' calendar day of a month, quarter or year. Each function checks its symbol with
' ExcelHelper.CheckSymbol where it takes one, then checks Licensing.IsLicenseValid, and then
' builds a URL under publicvars.mainurlforapisetting. Text is fetched through
' WebClientAlternative_string, or a table through url_value_data_table. Scalar answers go straight
' back to the cell, and price answers first pass through GeneralFunctions.FormatResult. Table
' answers (holdings and trading days) are written to the sheet by ExcelHelper.PrintDataTable, and
' the calling cell only gets a label. Exceptions inside the Try blocks become "NA", and bad inputs
' become short message strings.
Imports System.Web
Imports System.Net
Imports EO.WebBrowser
Imports System.Runtime.CompilerServices
Imports NorriRia.RealTimeCodeHelper
Imports System.Windows.Forms.DataVisualization.Charting
Imports AddinExpress.RTD
Imports EO.WebBrowser.DOM
Imports NorriRia.GeneralFunctions
Imports NorriRia.ExcelHelper
Imports System.Data
Imports LogicNP.CryptoLicensing
Imports DevExpress.XtraPivotGrid
Imports System.Net.Http
Imports Newtonsoft.Json
Imports RestSharp
Imports DevExpress.XtraEditors
Imports Microsoft.Office.Interop.Excel
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
#Region "Functions Ending with A"
    Partial Friend Class XLLContainer

#Region "Functions Beginning with F"
        ''' <summary>
        ''' Returns the server's text for the fund's report period date unchanged, with no
        ''' FormatResult step, and puts the symbol into the URL as given, without Trim. A symbol
        ''' that fails CheckSymbol gives "NA" before the license is consulted, and an invalid
        ''' license returns msg.
        ''' </summary>
        Public Shared Function FundReportPeriodDate(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                ' Any exception from the request, including network failures, is caught below and
                ' becomes "NA".
                Dim frpd As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/ReportPeriodDate/", True, True)
                Return frpd
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Follows the same steps as FundReportPeriodDate and differs only in the
        ''' ReportPeriodEndDate path segment, so both should be changed together if the endpoint
        ''' layout changes.
        ''' </summary>
        Public Shared Function FundReportPeriodEndDate(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                Dim frped As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/ReportPeriodEndDate/", True, True)
                Return frped
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Writes the fund's holdings table into the sheet and returns only a label to the calling
        ''' cell, so the cell text and the printed table are two separate outputs of one call.
        ''' </summary>
        Public Shared Function FundHoldings(Symbol As String) As Object
            Dim caddress As Range
            ' When Excel evaluates this from a cell that is not the active one, the caller's
            ' cached value is returned and no request or printing happens, so the fetch and the
            ' sheet write occur only for the active cell.
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()
            Try
                caddress = GetCallerAddress()
                ' The caller must be exactly one cell; a missing caller or a multi-cell range,
                ' such as an array entry, gives "NA" before any symbol or license check.
                If (caddress Is Nothing OrElse caddress.CountLarge > 1) Then
                    Return "NA"
                Else
                    If ExcelHelper.CheckSymbol(Symbol) = False Then
                        Return "NA"
                    End If
                    Dim dt As New System.Data.DataTable
                    Dim w As New WebClient
                    ' Unlike the scalar functions, an invalid license here returns this fixed text
                    ' rather than msg.
                    If Licensing.IsLicenseValid() = False Then
                        Return "License is not valid."
                    End If
                    ' The path ends in holdings/ and the whole response is turned into a DataTable
                    ' by the add-in instance, not by WebClientAlternative_string.
                    dt = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/holdings/")
                    ' A missing or empty table stops here, so the sheet is left untouched and the
                    ' user is never prompted.
                    If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return "NA"
                    ' The overwrite prompt comes only after data is known to exist; declining
                    ' returns "Cancelled" and nothing is written.
                    If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                    ExcelHelper.PrintDataTable(dt)
                    ' The label upper-cases the symbol as typed, so "spy" gives "SPY Holdings".
                    Return Symbol.ToUpper & " Holdings"
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
#End Region

#Region "Functions Beginning with I"
        ''' <summary>
        ''' Asks the server whether the market is open on one date and maps the reply to a Boolean;
        ''' the Object return type lets the same function also pass back text such as "NA" or msg.
        ''' </summary>
        Public Shared Function IsTradingDay(OnDate As Date) As Object

            Dim MktStatus As String

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Try
                Dim dayStr As String
                ' Only the calendar parts of OnDate are used, so any time of day in the cell value
                ' is ignored; the month and day go through ZeroAdded before being joined with
                ' hyphens.
                dayStr = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
                MktStatus = WebClientAlternative_string(publicvars.mainurlforapisetting & "isMarketOpen/" & dayStr & "/", True, True)
                ' A Nothing reply is turned into "NA" here, before Trim is called on it below.
                If MktStatus Is Nothing Then Return "NA"
                ' Trim and ToLower make the match ignore case and surrounding spaces, so " Yes "
                ' gives True; any other reply, including an error text from the server, is
                ' returned to the cell as it came.
                Select Case MktStatus.Trim.ToLower
                    Case "yes" : Return True
                    Case "no" : Return False
                    Case Else : Return MktStatus
                End Select
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

#End Region

#Region "Functions Beginning with C"
        ''' <summary>
        ''' Returns a field's value for the last calendar day of a quarter: month Quarter*3 and that
        ''' month's final day. The date is not moved to a trading day here; the request carries the
        ''' "/Yes" segment to the server with it.
        ''' </summary>
        Public Shared Function Close_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            ' These range checks must come before Date.DaysInMonth. That call sits outside the Try
            ' and throws ArgumentOutOfRangeException for a month outside 1-12 or a year outside
            ' 1-9999, so without the checks a bad argument would escape as an exception instead of
            ' a message.
            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            ' Quarter 1 gives month 3 with 31 days, quarter 2 gives month 6 with 30, quarter 3
            ' gives month 9 with 30, and quarter 4 gives month 12 with 31.
            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                ' The symbol is trimmed here, unlike in the fund functions; "Close" selects the
                ' field, and the raw reply is shaped by FormatResult before it reaches the cell.
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same flow as Close_QuarterEnd, but the caller picks the month directly, so the day count
        ''' comes from that month.
        ''' </summary>
        Public Shared Function Close_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            ' DaysInMonth accounts for leap years: month 2 gives 29 in a leap year and 28
            ' otherwise, and month 4 gives 30.
            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' December always has 31 days, so the date is fixed text ending in "-12-31" with no
        ''' DaysInMonth call. For the same reason there is no year range check, and any Integer year
        ''' goes into the URL as is.
        ''' </summary>
        Public Shared Function Close_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Mirrors Close_QuarterEnd step for step and changes only the field segment to adj_close,
        ''' so a change to date handling needs to be repeated in every _QuarterEnd function.
        ''' </summary>
        Public Shared Function Adjusted_Close_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/adj_close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Mirrors Close_MonthEnd with the adj_close field; the month and year checks keep
        ''' DaysInMonth, which is outside the Try, from throwing.
        ''' </summary>
        Public Shared Function Adjusted_Close_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/adj_close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Mirrors Close_YearEnd with the adj_close field, and likewise passes any year through
        ''' unchecked.
        ''' </summary>
        Public Shared Function Adjusted_Close_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/adj_close/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

#End Region

#Region "Functions Beginning with O"
        ''' <summary>
        ''' Quarter-end variant for the Open field; the months derived from the quarter are 3, 6, 9
        ''' or 12, as in Close_QuarterEnd.
        ''' </summary>
        Public Shared Function Open_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Open/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-end variant for the Open field, using the same validation order and DaysInMonth
        ''' lookup as Close_MonthEnd.
        ''' </summary>
        Public Shared Function Open_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Open/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Year-end variant for the Open field, always requesting the 31 December date of the given
        ''' year.
        ''' </summary>
        Public Shared Function Open_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Open/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
#End Region

#Region "Functions Beginning with H"
        ''' <summary>
        ''' Quarter-end variant for the High field; invalid quarters return a message before any
        ''' request is made.
        ''' </summary>
        Public Shared Function High_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/High/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-end variant for the High field; an invalid month or year returns a message without
        ''' contacting the server.
        ''' </summary>
        Public Shared Function High_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/High/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Year-end variant for the High field, built from fixed "-12-31" text with no validation
        ''' of the year.
        ''' </summary>
        Public Shared Function High_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/High/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

#End Region

#Region "Functions Beginning with L"
        ''' <summary>
        ''' Quarter-end variant for the Low field, following the same check order: symbol, license,
        ''' quarter, year.
        ''' </summary>
        Public Shared Function Low_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Low/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-end variant for the Low field; for example, month 11 resolves to day 30.
        ''' </summary>
        Public Shared Function Low_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Low/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Year-end variant for the Low field; the result goes through FormatResult like every
        ''' other price field here.
        ''' </summary>
        Public Shared Function Low_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Low/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Quarter-end variant for the Volume field; it uses the same Historical path and
        ''' FormatResult step as the price fields.
        ''' </summary>
        Public Shared Function Volume_QuarterEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Quarter As Integer) As Object
            Dim sResult As String
            Dim sMonth As Integer
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Quarter < 1 Or Quarter > 4 Then
                Return "Invalid Quarter. Use 1-4."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sMonth = Quarter * 3
            sDay = Date.DaysInMonth(Year, sMonth)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(sMonth) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Volume/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-end variant for the Volume field, with the same validation that protects the
        ''' DaysInMonth call.
        ''' </summary>
        Public Shared Function Volume_MonthEnd(ByVal Symbol As String, ByVal Year As Integer, ByVal Month As Integer) As Object
            Dim sResult As String
            Dim sDay As Integer

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            If Month < 1 Or Month > 12 Then
                Return "Invalid Month. Use 1-12."
            End If

            If Year < 1900 Or Year > 9999 Then
                Return "Invalid Year."
            End If

            sDay = Date.DaysInMonth(Year, Month)
            Dim tmpdate As String = Year.ToString & "-" & ZeroAdded(Month) & "-" & ZeroAdded(sDay)

            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Volume/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Year-end variant for the Volume field; it ends the set of period-end lookups and shares
        ''' their unchecked year handling.
        ''' </summary>
        Public Shared Function Volume_YearEnd(ByVal Symbol As String, ByVal Year As Integer) As Object
            Dim sResult As String
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim tmpdate As String = Year.ToString & "-12-31"
            Try
                sResult = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim & "/" & tmpdate & "/Volume/Yes", True, True)
                Return GeneralFunctions.FormatResult(sResult)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

#End Region
#Region "Functions Beginning with T"
        ''' <summary>
        ''' Lists the trading dates between two dates as a one-column table on the sheet and returns
        ''' a label for the calling cell. It uses the same active-cell and single-cell gating as
        ''' FundHoldings.
        ''' </summary>
        Public Shared Function TradingDays(StartDate As Date, EndDate As Date) As Object
            Dim caddress As Range
            ' A cell that is not the active one gets its cached value back, so recalculation
            ' elsewhere neither refetches nor reprints the list.
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()
            Try
                caddress = GetCallerAddress()
                If (caddress Is Nothing OrElse caddress.CountLarge > 1) Then
                    Return "NA"
                End If
                ' An invalid license returns fixed text here rather than msg, matching
                ' FundHoldings.
                If Licensing.IsLicenseValid() = False Then
                    Return "License is not valid."
                End If
                ' Both bounds are formatted the same way as in IsTradingDay, so time-of-day parts
                ' are dropped. The order of the two dates is not checked before the request.
                Dim startstr As String = Year(StartDate) & "-" & ZeroAdded(Month(StartDate)) & "-" & ZeroAdded(Day(StartDate))
                Dim endstr As String = Year(EndDate) & "-" & ZeroAdded(Month(EndDate)) & "-" & ZeroAdded(Day(EndDate))
                ' This request passes False as the last argument, whereas every other request in
                ' this file passes True.
                Dim consensus As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "getMarketDates/" & startstr & "/" & endstr & "/", True, False)
                ' An empty or Nothing reply, or the literal replies "Refreshing" or "NA", skips
                ' the table entirely and falls through to the final "NA".
                If Not String.IsNullOrEmpty(consensus) AndAlso consensus <> "Refreshing" AndAlso consensus <> "NA" Then
                    ' The reply is split on LF, CR and CRLF with empty entries removed, so a CRLF
                    ' break never leaves a blank row; for example, "a", CRLF, "b" gives two
                    ' entries.
                    Dim lines() As String = consensus.Split(New String() {vbLf, vbCr, vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                    If lines.Length = 0 Then Return "NA"
                    Dim dt As New System.Data.DataTable
                    ' The single column keeps each date as text exactly as the server sent it,
                    ' after Trim; nothing is parsed as a Date.
                    dt.Columns.Add("Trading Date", GetType(String))
                    For Each line As String In lines
                        Dim d As String = line.Trim()
                        ' Lines made only of spaces trim to empty and are skipped, so the table
                        ' can end up with no rows even when lines were present.
                        If d.Length > 0 Then dt.Rows.Add(d)
                    Next
                    ' The overwrite prompt below is reached only when at least one date row
                    ' exists.
                    If dt.Rows.Count = 0 Then Return "NA"
                    If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                    ExcelHelper.PrintDataTable(dt)
                    ' The label repeats the formatted bounds that were sent to the server, not the
                    ' dates that came back.
                    Return "Trading Days: " & startstr & " to " & endstr
                End If
                ' Reached when the reply was empty, "Refreshing" or "NA", and nothing has been
                ' printed in that case.
                Return "NA"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
#End Region
    End Class
#End Region

End Class

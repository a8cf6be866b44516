' Excel worksheet functions that fetch ETF and mutual fund profile data, ETF risk statistics and
' an options history table, plus two functions that turn the calling cell into a web link. Most
' functions follow the same path: check the symbol with ExcelHelper.CheckSymbol, check the
' license, build a URL from publicvars.mainurlforapisetting plus a route, symbol and field
' segment, fetch text with WebClientAlternative_string, and either pass it through
' GeneralFunctions.FormatResult or return it raw. Any exception during the fetch becomes "NA".
' Barchart_Option_History and ETFHoldings instead write many cells next to the caller, so they run
' only when the caller is the active cell and otherwise return the cell's cached value.
Imports System.ComponentModel
Imports System.Net
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports pr = NorriRia.My.Resources
Imports System.Windows.Forms
Imports NorriRia.Xml
Imports AddinExpress.MSO
Imports System.Web
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports NorriRia.Feeds
Imports KeysClass = NorriRia.KeysClass
Imports ExcelHelper = NorriRia.ExcelHelper
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports EO.WebBrowser
Imports LogicNP.CryptoLicensing
Imports NorriRia.My
Imports Newtonsoft.Json.Linq
Imports System.Data
Imports System.Collections.Concurrent
Imports System.Net.Sockets
Imports System.Runtime.ExceptionServices

Partial Public Class XLLModule1
    Inherits ADXXLLModule


    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Fetches equity option history for one symbol and writes it as a table starting one row
        ''' below the active cell. The cell holding the formula gets only a label. The license check
        ''' comes first, so an unlicensed call returns msg without touching the sheet or the
        ''' network.
        ''' </summary>
        Public Shared Function Barchart_Option_History(ByVal symbol As String)

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            ' Recalculation from any cell other than the active one returns the cached value
            ' instead, so the sheet is not fetched and overwritten again on every recalculation.
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()

            Try

                ' An empty symbol is reported as text instead of being sent to the service.
                If symbol = "" Then Return "No Symbol Provided"

                ' The prompt appears only while the user setting is on. Cancelling returns before
                ' any request is made or any cell is written.
                If My.Settings.qm_show_data_replace_warning Then

                    Dim ShowAgain = MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" & vbCrLf & vbCrLf & "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia")

                    ' The value 7 is the standard MsgBox result for the No button. Any other
                    ' answer, Yes included, lets the overwrite go ahead.
                    If ShowAgain = 7 Then
                        Return "Cancelled"

                    End If
                End If

                ' If the config file has no NorriRia.BarchartOnDemandUrl entry, AppSettings
                ' returns Nothing and the If operator falls back to the built-in base URL. The API
                ' key and symbol are appended as query parameters.
                Dim url = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.BarchartOnDemandUrl"), "http://ondemand.websol.barchart.com/") & "getEquityOptionsHistory.json?apikey=" & My.Settings.barchartondemandkey & "&symbol=" & symbol
                Dim ws = Common.WebRequestHelper.GetShortString(url)

                Dim jsonData = JObject.Parse(ws)

                ' If the response has no "results" token, SelectToken returns Nothing and ToString
                ' throws. The catch below turns that into "NA" before any cell is written.
                Dim holdingArray As JArray = JArray.Parse(jsonData.SelectToken("results").ToString)

                ' row counts records from 1, so record n lands n+1 rows below the active cell. The
                ' row directly below the active cell is kept for the header.
                Dim row = 1

                For Each holdingrow As JObject In holdingArray
                    Dim col = 1

                    ' Keys follow the property order of each JSON record. col starts at 1 and the
                    ' offset uses col - 1, so the first field lands in the caller's own column.
                    For Each rowcolname As KeyValuePair(Of String, JToken) In holdingrow
                        ' The header row is rewritten for every record. Its final contents
                        ' therefore reflect the keys of the last record, extended by any longer
                        ' earlier record. Example: two records with keys a and b give headers in
                        ' row +1, values in rows +2 and +3.
                        AddinModule.CurrentInstance.ExcelApp.ActiveCell.Offset(1, col - 1).Value = rowcolname.Key
                        AddinModule.CurrentInstance.ExcelApp.ActiveCell.Offset(row + 1, col - 1).Value = rowcolname.Value
                        col = col + 1
                    Next

                    row = row + 1
                Next


            Catch ex As System.Exception
                ' A failure partway through the loop leaves any cells already written in place.
                ' Only the formula cell shows "NA".
                Return "NA"
            End Try
            ' On success the formula cell shows a label, not data, because the data sits in the
            ' cells below.
            Return symbol & " History"

        End Function
        ''' <summary>
        ''' Returns an ETF alpha statistic over the given duration from the ETF_Stats route. The
        ''' symbol is checked before the license here, so an invalid symbol gives "NA" even without
        ''' a license.
        ''' </summary>
        Public Shared Function ETFRiskAlpha(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            ' A blank Duration argument is treated the same as an omitted one, so the URL never
            ' has an empty path segment.
            If Duration = "" Then
                Duration = "3"
            End If

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String
            Try
                ' The symbol is trimmed, and the Boolean True becomes the text "True" when
                ' concatenated. Example: " SPY " with Duration "5" requests mainurl &
                ' "ETF_Stats/SPY/Alpha/5/True/". The two True arguments are passed to
                ' WebClientAlternative_string as they stand.
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/Alpha/" & Duration & "/" & True & "/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            ' The raw response is passed through GeneralFunctions.FormatResult before it reaches
            ' the cell.
            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Same flow as ETFRiskAlpha with the Beta path segment. The WebClient is created before
        ''' the license check here, but the check still runs before any request.
        ''' </summary>
        Public Shared Function ETFRiskBeta(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Duration = "" Then
                Duration = "3"
            End If


            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String


            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/Beta/" & Duration & "/" & True & "/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Same flow as ETFRiskAlpha, using the MeanAnnualReturn path segment. A blank Duration
        ''' again defaults to "3".
        ''' </summary>
        Public Shared Function ETFRiskMeanAnnualReturn(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Duration = "" Then
                Duration = "3"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/MeanAnnualReturn/" & Duration & "/" & True & "/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Same flow as ETFRiskAlpha. The path segment is sent exactly as written, so any change to
        ''' its spelling must match what the service expects.
        ''' </summary>
        Public Shared Function ETFRiskRSquared(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Duration = "" Then
                Duration = "3"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/RSquraed/" & Duration & "/" & True & "/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Same flow as ETFRiskAlpha, using the StandardDeviation path segment.
        ''' </summary>
        Public Shared Function ETFRiskSTDEV(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Duration = "" Then
                Duration = "3"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/StandardDeviation/" & Duration & "/" & True & "/", True, True)

            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Same flow as ETFRiskAlpha, using the SharpeRatio path segment.
        ''' </summary>
        Public Shared Function ETFRiskSharpRatio(Symbol As String, Optional ByVal Duration As String = "3")

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Duration = "" Then
                Duration = "3"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "ETF_Stats/" & Symbol.Trim & "/SharpeRatio/" & Duration & "/" & True & "/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Reads one field from the getETFInfo route. Unlike the ETF_Stats functions, the symbol is
        ''' inserted without trimming, so surrounding spaces reach the URL.
        ''' </summary>
        Public Shared Function ETFCategory(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String
            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If
            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/Category/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            ' The category text is passed through FormatResult like the numeric fields.
            Return GeneralFunctions.FormatResult(ReturnVal)
        End Function
        ''' <summary>
        ''' Reads the fund_family field for an ETF. It returns the response text unchanged, without
        ''' FormatResult.
        ''' </summary>
        Public Shared Function ETFFundFamily(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/fund_family/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return (ReturnVal)


        End Function
        ''' <summary>
        ''' Reads the fund_family_cik field for an ETF. The response goes to the cell as raw text.
        ''' </summary>
        Public Shared Function ETFFundFamilyCIK(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/fund_family_cik/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (ReturnVal)
        End Function
        ''' <summary>
        ''' Fetches an ETF's holdings table and prints it through ExcelHelper.PrintDataTable. The
        ''' formula cell gets only a label. Like Barchart_Option_History, it proceeds only when the
        ''' caller is the active cell.
        ''' </summary>
        Public Shared Function ETFHoldings(Symbol As String)

            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()

            Try

                Dim initialRange As Range = GetCallerAddress()
                ' A missing caller, or a multi-cell caller such as an array formula, gives "NA".
                ' CountLarge is used because it does not overflow on very large ranges the way
                ' Count can.
                If initialRange Is Nothing OrElse initialRange.CountLarge > 1 Then Return "NA"

                If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

                Dim dt = New System.Data.DataTable()

                Dim ws As New Net.WebClient

                ' This branch returns fixed text rather than msg, unlike the other functions here.
                If Not Licensing.IsLicenseValid() Then
                    Return "License is not valid."
                End If

                dt = AddinModule.CurrentInstance.url_value_data_table(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/holdings/")

                ' The data is fetched before the overwrite prompt, so an empty or missing table
                ' returns "NA" without asking the user anything.
                If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return "NA"

                ' The prompt comes after a successful fetch and before printing. Declining leaves
                ' the sheet unchanged.
                If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"

                ExcelHelper.PrintDataTable(dt)
                ' Example: a symbol of "spy" shows "SPY Holdings" in the formula cell once the
                ' table is printed.
                Return Symbol.ToUpper() & " Holdings"

            Catch ex As System.Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Turns the calling cell into a hyperlink to the ETF overlap calculator page. It takes no
        ''' arguments and makes no license check.
        ''' </summary>
        Public Shared Function ETFOverlapCalculator()
            Try
                Dim initialRange As Range = GetCallerAddress()
                ' Existing links on the cell are removed first, so repeated recalculation does not
                ' stack hyperlinks on the same cell.
                initialRange.Hyperlinks.Delete()

                ' The two skipped arguments are SubAddress and ScreenTip. The last argument is the
                ' text shown in the cell.
                initialRange.Worksheet.Hyperlinks.Add(initialRange, "https://norriria.com/etf-overlap-calculator", ,
                                                      , "Open ETF Overlap Calculator")

                ' The return value matches the link's display text, so the cell shows the same
                ' words as the hyperlink.
                Return "Open ETF Overlap Calculator"

            Catch ex As Exception
                ' Any failure, including a Nothing caller reaching Hyperlinks, returns this
                ' message instead of raising an error in Excel.
                Return "Error: Could not create link."
            End Try

        End Function
        ''' <summary>
        ''' Same hyperlink pattern as ETFOverlapCalculator, pointing at the economic calendar page.
        ''' </summary>
        Public Shared Function Economic_Calendar()
            Try
                Dim initialRange As Range = CType(GetCallerAddress(), Range)
                initialRange.Hyperlinks.Delete()

                initialRange.Worksheet.Hyperlinks.Add(initialRange, "https://norriria.com/economic-calendar", ,
                                                      , "Open Economic Calendar")

                Return "Open Economic Calendar"

            Catch ex As Exception
                Return "Error: Could not create link."
            End Try

        End Function
        ''' <summary>
        ''' Reads the ReportPeriodDate field for an ETF. The date text goes to the cell unformatted.
        ''' </summary>
        Public Shared Function ETFRepotPeriodDate(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/ReportPeriodDate/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (ReturnVal)
        End Function
        ''' <summary>
        ''' Reads the ReportPeriodEndDate field for an ETF. Like ETFRepotPeriodDate, it returns the
        ''' response unchanged.
        ''' </summary>
        Public Shared Function ETFReportPeriodEndDate(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String


            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/ReportPeriodEndDate/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (ReturnVal)
        End Function
        ''' <summary>
        ''' Reads net_assets for an ETF and formats it with FormatResult.
        ''' </summary>
        Public Shared Function ETFNetAssets(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If


            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/net_assets/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Reads total_assets for an ETF. The flow is the same as ETFNetAssets.
        ''' </summary>
        Public Shared Function ETFTotalAssets(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/total_assets/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))

        End Function
        ''' <summary>
        ''' Reads total_liabilities for an ETF. The flow is the same as ETFNetAssets.
        ''' </summary>
        Public Shared Function ETFTotalLiabilities(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/total_liabilities/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))

        End Function
        ''' <summary>
        ''' Reads the Yield field for an ETF and formats it with FormatResult.
        ''' </summary>
        Public Shared Function ETFYield(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/Yield/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Reads the inception date for an ETF. The field segment contains spaces and is inserted
        ''' into the path as written. The result is returned raw.
        ''' </summary>
        Public Shared Function ETFInceptionDate(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ws As Net.WebClient = New WebClient()
            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If


            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/Fund Inception Date/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (ReturnVal)
        End Function
        ''' <summary>
        ''' Reads expense_ratio for an ETF. This function creates no WebClient; the request goes
        ''' only through WebClientAlternative_string.
        ''' </summary>
        Public Shared Function ETFExpenseRatio(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getETFInfo/" & Symbol & "/expense_ratio/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function

        ''' <summary>
        ''' Mutual fund counterpart of ETFCategory, using the getFundInfo route with the same field
        ''' name.
        ''' </summary>
        Public Shared Function FundCategory(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/Category/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Unlike ETFFundFamily, this fund version passes the family name through FormatResult.
        ''' </summary>
        Public Shared Function FundFamily(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/fund_family/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Unlike ETFFundFamilyCIK, this fund version formats the CIK with FormatResult before
        ''' returning it.
        ''' </summary>
        Public Shared Function FundFamilyCIK(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/fund_family_cik/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Reads net_assets from the getFundInfo route and formats it.
        ''' </summary>
        Public Shared Function FundNetAssets(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/net_assets/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))
        End Function
        ''' <summary>
        ''' Reads total_assets from the getFundInfo route and formats it.
        ''' </summary>
        Public Shared Function FundTotalAssets(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/total_assets/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (GeneralFunctions.FormatResult(ReturnVal))

        End Function
        ''' <summary>
        ''' Reads total_liabilities from the getFundInfo route and formats it.
        ''' </summary>
        Public Shared Function FundTotalLiabilities(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/total_liabilities/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(ReturnVal)
        End Function
        ''' <summary>
        ''' Reads expense_ratio from the getFundInfo route and formats it.
        ''' </summary>
        Public Shared Function FundExpenseRatio(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/expense_ratio/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(ReturnVal)
        End Function
        ''' <summary>
        ''' Reads Yield from the getFundInfo route and formats it.
        ''' </summary>
        Public Shared Function FundYield(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/Yield/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(ReturnVal)
        End Function
        ''' <summary>
        ''' Uses the inception_date field name, which differs from the ETF route's field. Like
        ''' ETFInceptionDate, it returns the text without FormatResult.
        ''' </summary>
        Public Shared Function FundInceptionDate(Symbol As String)

            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Dim ReturnVal As String

            If Not Licensing.IsLicenseValid() Then
                Return msg
            End If

            Try
                ReturnVal = WebClientAlternative_string(publicvars.mainurlforapisetting & "getFundInfo/" & Symbol & "/inception_date/", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return (ReturnVal)
        End Function
    End Class

End Class

' Exposes Excel worksheet functions, as shared members of the XLL container, that fetch
' fundamental ratios, quotes and option expiries for a ticker from a remote HTTP API. Most
' fundamental functions follow the same order: CheckSymbol (failure gives "NA"), then
' Licensing.IsLicenseValid (failure gives the shared msg), then mxls_db_query with database
' "fundamental", a metric code, an operation and a period. mxls_db_query applies both checks
' again, builds a slash-separated URL on publicvars.mainurlforapisetting, fetches it through
' WebClientAlternative_string and passes the text to GeneralFunctions.FormatResult. The quote
' functions call their own endpoints in the same way, and exceptions caught in the data functions
' become "NA" instead of an Excel error.
Imports NorriRia.Utilities
Imports System.Web.UI.WebControls
Imports RestSharp
Imports ddfplus
Imports Newtonsoft.Json
Imports System.Runtime.Caching
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports NorriRia.ExcelHelper
Imports EO.Base
Imports Microsoft.Office.Interop.Excel
Imports DevExpress.XtraCharts
Imports MathNet.Numerics.Statistics
Imports NorriRia.DAL
Imports NorriRia.Common.Utils.Extensions
Imports NorriRia.UserDefinedFunctions
Imports System.Web
Imports NorriRia.Common.Utils

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Example: Symbol " AAPL " is trimmed and requests
        ''' {base}mxls_db_query/fundamental/AAPL/EBITDA/growth/5y, with the formatted response as
        ''' the cell value.
        ''' </summary>
        Public Shared Function EBITDAGrowthFiveYearCAGR(Symbol As String) As Object
            ' The symbol is checked before the license, so an invalid symbol returns "NA" without
            ' a license check or network call.
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            ' Returns the shared msg text in place of data, so the cell shows the licensing
            ' message and not "NA".
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                ' Symbol.Trim() runs inside the Try, so a Nothing symbol that got past CheckSymbol
                ' raises here and is caught as "NA".
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "EBITDA", "growth", "5y")
                ' response is whatever mxls_db_query returned, including its own "NA" or msg
                ' strings, and that value is what goes to FormatResult.
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the "average" operation over "5y" instead of "growth"; the metric code is sent
        ''' lower-case, exactly as written.
        ''' </summary>
        Public Shared Function EBITDAMarginFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "ebitdamargin", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same metric as EBITDAMarginFiveYearAverage but in upper case with "growth" over "1y";
        ''' casing is passed through to the URL unchanged.
        ''' </summary>
        Public Shared Function EBITDAMarginOneYearGrowth(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "EBITDAMARGIN", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The period here is "4q" and the operation "avggrowth", so the request path ends in
        ''' eps/avggrowth/4q.
        ''' </summary>
        Public Shared Function EpsFourQuarterAverageGrowth(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "eps", "avggrowth", "4q")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The EPS growth functions differ only in the period segment: "1y" here, then "3y", "4y"
        ''' and "5y" in the three functions that follow.
        ''' </summary>
        Public Shared Function EPSOneYearGrowth(Symbol As String) As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            If (Not Licensing.IsLicenseValid()) Then
                Return msg
            End If

            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "EPS", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests fundamental/{symbol}/EPS/growth/3y.
        ''' </summary>
        Public Shared Function EpsThreeYearCAGR(Symbol As String) As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            If (Not Licensing.IsLicenseValid()) Then
                Return msg
            End If

            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "EPS", "growth", "3y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests fundamental/{symbol}/eps/growth/4y.
        ''' </summary>
        Public Shared Function EpsFourYearCAGR(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "eps", "growth", "4y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests fundamental/{symbol}/eps/growth/5y.
        ''' </summary>
        Public Shared Function EpsFiveYearCAGR(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "eps", "growth", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the "FCF" metric with "growth" over "1y".
        ''' </summary>
        Public Shared Function FreeCashFlowOneYearGrowth(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "FCF", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the "sum" operation over "4q" on the "FCFPS" metric, not a growth or average query.
        ''' </summary>
        Public Shared Function FreeCashFlowPerShare(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "FCFPS", "sum", "4q")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "grossmargin" with "average" over "5y".
        ''' </summary>
        Public Shared Function GrossMarginFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "grossmargin", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same "grossmargin" code as GrossMarginFiveYearAverage, with "growth" over "1y".
        ''' </summary>
        Public Shared Function GrossProfitMarginOneYearGrowth(Symbol As String) As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            If (Not Licensing.IsLicenseValid()) Then
                Return msg
            End If

            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "grossmargin", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests the "netinc" metric with "growth" over "5y".
        ''' </summary>
        Public Shared Function NetIncomeGrowthFiveYearCAGR(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "netinc", "growth", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "NETMARGIN" with "growth" over "1y".
        ''' </summary>
        Public Shared Function NetProfitMarginOneYearGrowth(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If (Not Licensing.IsLicenseValid()) Then
                Return msg
            End If
            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "NETMARGIN", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the "NORMNETPROF" metric code rather than "NETMARGIN", with "average" over "5y".
        ''' </summary>
        Public Shared Function NetMarginFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "NORMNETPROF", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "pe" with "average" over "5y".
        ''' </summary>
        Public Shared Function PERatioFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Try
                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "pe", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "Revenue" with "growth" over "1y"; the CAGR functions below send the same
        ''' metric in lower case.
        ''' </summary>
        Public Shared Function SalesOneYearGrowth(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "Revenue", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "revenue" with "growth" over "3y".
        ''' </summary>
        Public Shared Function RevenueThreeYearCAGR(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "revenue", "growth", "3y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "revenue" with "growth" over "5y".
        ''' </summary>
        Public Shared Function RevenueGrowthFiveYearCAGR(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "revenue", "growth", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The three return averages send "roa", "roe" and "roic" respectively, each with "average"
        ''' over "5y".
        ''' </summary>
        Public Shared Function ReturnOnAssetsFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "roa", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        Public Shared Function ReturnOnEquityFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "roe", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        Public Shared Function ReturnOnCapitalFiveYearAverage(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "roic", "average", "5y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Both share-count functions query "TOTORDSH" with "growth"; only the period differs ("1y"
        ''' here, "3y" below).
        ''' </summary>
        Public Shared Function SharesOutstandingOneYearChange(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "TOTORDSH", "growth", "1y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests "TOTORDSH" with "growth" over "3y".
        ''' </summary>
        Public Shared Function SharesOutstandingThreeYearChange(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try

                Dim response = mxls_db_query("fundamental", Symbol.Trim(), "TOTORDSH", "growth", "3y")
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Only the symbol check is applied before delegating to OLD1_Open; there is no Try here,
        ''' so an exception from OLD1_Open reaches the caller.
        ''' </summary>
        Public Shared Function Open2(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Return OLD1_Open(Symbol)
        End Function

        ''' <summary>
        ''' Applies the symbol check, then returns OLD1_PreviousClose unchanged.
        ''' </summary>
        Public Shared Function PreviousClose2(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Return OLD1_PreviousClose(Symbol)
        End Function

        ''' <summary>
        ''' Applies the symbol check, then returns OLD1_Volume unchanged.
        ''' </summary>
        Public Shared Function Volume1(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            Return OLD1_Volume(Symbol)
        End Function

        ''' <summary>
        ''' Generic query used by all the fundamental functions above; as a public shared member it
        ''' repeats the symbol and license checks, so it returns the same "NA" or msg values when
        ''' called on its own.
        ''' </summary>
        Public Shared Function mxls_db_query(Database As String, Symbol As String, applyOn As String, doWhat As String, periods As String) As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            If (Not Licensing.IsLicenseValid()) Then
                Return msg
            End If
            Try
                ' Database, Symbol, applyOn and doWhat are trimmed but periods is not, so " 5y"
                ' keeps its space in the path. The base URL is concatenated directly, so it must
                ' already end with a separator for the path to be well formed.
                Dim url = String.Format("{0}mxls_db_query/{1}/{2}/{3}/{4}/{5}", publicvars.mainurlforapisetting, Database.Trim(), Symbol.Trim(), applyOn.Trim(), doWhat.Trim(), periods)
                ' Passes True, True, the same flags getURLString uses for its default cached call.
                Dim response As String = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                ' Covers Trim on a Nothing argument as well as request and formatting failures.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests {base}get_BidAskLastPrice_quoteResponse/{symbol}/ask.
        ''' </summary>
        Public Shared Function Ask(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Try
                Dim response1 As String = CStr(WebClientAlternative_string(String.Concat(publicvars.mainurlforapisetting, "get_BidAskLastPrice_quoteResponse/", Symbol.Trim(), "/ask"), True, True))
                ' The license is checked again after the request returns, so a license that is no
                ' longer valid by then yields msg rather than the fetched price.
                If Not Licensing.IsLicenseValid() Then
                    Return msg
                End If
                Return GeneralFunctions.FormatResult(response1)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Requests {base}get_OpenPrice/{symbol} and formats the text response.
        ''' </summary>
        Public Shared Function OpenPrice(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Dim wc As System.Net.WebClient = New System.Net.WebClient

            Try
                Dim urltohit = publicvars.mainurlforapisetting + "get_OpenPrice/" + Symbol.Trim()
                Dim _response As String = CStr(WebClientAlternative_string(urltohit, True, True))
                Return GeneralFunctions.FormatResult(_response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the raw response text without FormatResult; cached is forwarded as the second
        ''' argument, and the third is always True.
        ''' </summary>
        Public Shared Function getURLString(url As String, Optional cached As Boolean = True) As String
            Dim responseText As String

            Try
                responseText = CStr(WebClientAlternative_string(url, cached, True))

            Catch e2 As Exception
                ' Failures are logged and turned into String.Empty, so a caller cannot tell a
                ' failed request from an empty response body.
                Logging.LogMessageToFile(e2, Nothing)
                Return String.Empty

            End Try
            Return responseText
        End Function


        ''' <summary>
        ''' Returns the NorriRia folder under the roaming application data folder, creating it on
        ''' first use. Returns Nothing if the lookup or creation throws, so callers must check the
        ''' result before passing it to Path.Combine.
        ''' </summary>
        Public Shared Function GetTempFolder() As String

            ' The folder lookup and creation are the only steps that can throw here, and both are
            ' inside the Try.
            Try

                Dim tempFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorriRia")


                If Not Directory.Exists(tempFolder) Then
                    Directory.CreateDirectory(tempFolder)

                End If


                Return tempFolder


            Catch e As Exception
                Logging.LogMessageToFile(e, Nothing)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Requests {base}Askn/{symbol}; unlike Ask, the license is checked only once, before the
        ''' request.
        ''' </summary>
        Public Shared Function Askn(Symbol As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Dim wc As System.Net.WebClient = New System.Net.WebClient
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If
            Try
                Dim urltohit = publicvars.mainurlforapisetting + "Askn/" + Symbol.Trim()
                Dim _response As String = CStr(WebClientAlternative_string(urltohit, True, True))
                Return GeneralFunctions.FormatResult(_response)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' NumberOfExpiration is a string path segment, not a number, and is normalized before it
        ''' is put into the URL.
        ''' </summary>
        Public Shared Function ExpirationNext(Symbol As String, NumberOfExpiration As String) As Object
            If Not CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Dim wc As System.Net.WebClient = New System.Net.WebClient
            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            ' Nothing or an empty string becomes "0", so the request never has an empty segment
            ' between the slashes.
            If (String.IsNullOrEmpty(NumberOfExpiration)) Then NumberOfExpiration = "0"
            ' Minus signs are spelled out, so "-1" becomes "minus1" and the path reads
            ' get_next_expiry_strike/AAPL/minus1/expiry.
            NumberOfExpiration = NumberOfExpiration.Replace("-", "minus")

            Try
                ' Trim runs after the replacement, so " -2 " becomes "minus2"; the segment after
                ' it is the literal "expiry".
                Dim url As String = publicvars.mainurlforapisetting + "get_next_expiry_strike/" + Symbol.Trim() + "/" + NumberOfExpiration.Trim() + "/expiry"
                ' Unlike the other requests here, passes False, False, including False for the
                ' argument that getURLString feeds from its cached flag.
                Dim response As String = CStr(WebClientAlternative_string(url, False, False))
                Return GeneralFunctions.FormatResult(response)
            Catch ex As Exception
                ' Request or formatting failures return "NA", the same as the other data
                ' functions.
                Return "NA"
            End Try

        End Function

    End Class

End Class

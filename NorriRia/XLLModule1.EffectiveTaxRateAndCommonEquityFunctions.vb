' Excel worksheet functions that each fetch one fundamental figure for a ticker symbol from the
' add-in's web API and return it to the cell. Every function follows the same path. It returns
' "NA" for a symbol that ExcelHelper.CheckSymbol rejects, and the shared msg value when the Type4
' license check fails. Otherwise it builds a lookup string with ToFindString, then a
' getFundamentalValue path on publicvars.mainurlforapisetting from the symbol, field code, last
' three characters of that lookup string, year and quarter, and fetches it with getURLString. The
' reply has its decimal separator normalized and comes back as a Double when numeric and as text
' otherwise, with "NA" for any exception inside the Try. The functions differ only in their field
' code, so any change to the request shape has to be repeated in each of them.
Imports Microsoft.Office.Interop 
Imports AddinExpress.MSO

Imports Microsoft.Office.Interop.Excel
Imports TA_Lib_Core
Imports RestSharp

Imports System.Web


Imports Newtonsoft.Json
Imports LogicNP.CryptoLicensing
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports Tweetinvi
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraEditors
Imports NorriRia.Common
Imports NorriRia.Common.NorriRiaManager

Imports NorriRia.Forms
Imports DevExpress.Utils
Imports QuoteMedia.Streamer.Client
Imports EO.WebBrowser.DOM
Imports System.Runtime.Caching
Imports NorriRia.Utilities
Imports MathNet.Numerics.Optimization.TrustRegion


Imports System.Web.Script.Serialization

Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports DevExpress.Utils.Drawing
Imports Microsoft
Imports System.Text.RegularExpressions.Regex


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Returns Object so the cell can receive either a Double or text: "NA", the msg value, a
        ''' non-numeric reply, or a number. A call from code that omits quarter gets "1" from the
        ''' parameter default. TTM is passed only to ToFindString and never appears directly in the
        ''' request path.
        ''' </summary>
        Public Shared Function hf_Effective_Tax_Rate(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            ' The symbol check sits outside the Try, so anything it throws is not turned into "NA"
            ' here. A rejected symbol returns "NA" before any license check or network call.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                ' The license check runs before the request is built, so an unlicensed call never
                ' reaches the network; the shared msg value is returned unchanged.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                ' The field code is the only value that differs between the functions in this
                ' file; it goes both into ToFindString and verbatim into the request path.
                Dim fieldCode = "EFFTAXRATE"

                ' ToFindString receives the upper-cased symbol and the quarter exactly as the
                ' caller passed it, before the empty-quarter default below is applied. An empty
                ' quarter therefore reaches ToFindString as empty while the URL gets "2".
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                ' Only an explicitly empty quarter is replaced. For example, passing "" requests
                ' quarter 2, while omitting the argument from code requests quarter 1 through the
                ' parameter default.
                If quarter = "" Then quarter = "2"

                ' Only the last three characters of findString go into the path; if findString is shorter,
                ' Right returns all of it. For example, with year "2020", quarter "2" and findString
                ' ending in "XYZ", the path ends
                ' getFundamentalValue/<Symbol>/EFFTAXRATE/XYZ/2020/2. Symbol, year and quarter
                ' are joined as given, with no encoding, so a "/" or space in them lands in
                ' the path as is.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" + year + "/" + quarter


                ' getURLString is called with True as its second argument in every function here.
                ' The reply passes through normalizeDecimalSeparator before IsNumeric and CDbl,
                ' both of which parse with the current culture, so the numeric test and conversion
                ' work on the normalized text rather than the raw reply.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' IsNumeric is False for an empty reply, so an empty body comes back as an empty
                ' string rather than zero.
                If (IsNumeric(replyText)) Then
                    ' Example: a reply of "23.5" becomes the Double 23.5, so the cell holds a
                    ' number usable in arithmetic rather than text.
                    Return CDbl(replyText)
                Else
                    ' Any reply that fails the numeric test is returned unchanged as the cell's
                    ' text.
                    Return replyText

                End If

            Catch ex As Exception

                ' Every exception raised after the symbol check ends here, whether from
                ' ToFindString, the request, normalization or conversion. The cell then shows the
                ' plain text "NA" rather than an Excel error value, and the exception itself is
                ' discarded.
                Return "NA"

            End Try
        End Function

        ''' <summary>
        ''' Same flow as hf_Effective_Tax_Rate with field code SALESPEREMP. year is not checked, so
        ''' any text, including an empty string, goes straight into the path.
        ''' </summary>
        Public Shared Function hf_Sales_per_Employee(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "SALESPEREMP"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                ' As in every function here, this default is applied after ToFindString has run;
                ' moving it above that call would change the lookup string for empty quarters.
                If quarter = "" Then quarter = "2"

                ' The symbol in the path keeps the caller's casing, unlike the copy given to
                ' ToFindString, so "abc" and "ABC" produce different URLs.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches the OTHFINCHRGS value by the shared flow. A reply of "0" is numeric and returns
        ''' 0.0, so it stays distinct from the "NA" of a failed call.
        ''' </summary>
        Public Shared Function hf_Other_Financing_Charges_Net(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "OTHFINCHRGS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                ' The segment after the field code is Right(findString, 3); when findString has
                ' fewer than three characters, the whole of it is used.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Returns the CASHPS value for the symbol and period. An unlicensed call returns msg even
        ''' for a valid symbol, because the license test follows the symbol test.
        ''' </summary>
        Public Shared Function hf_Cash_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "CASHPS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                ' A negative reply such as "-1.25" passes IsNumeric and returns the Double -1.25.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Same request shape with field code DEPSTOTOP. TTM affects only the three characters
        ''' taken from findString, so two TTM values whose findStrings end alike produce the same
        ''' URL.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Total_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "DEPSTOTOP"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches OTHINVCHGS. quarter is text, so "02" and "2" reach the server as different path
        ''' segments.
        ''' </summary>
        Public Shared Function hf_Other_Investing_Changes_Net(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "OTHINVCHGS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Uses field code AUDNAME. The reply goes through the same IsNumeric test as every other
        ''' function, and only a reply that fails it is returned as text.
        ''' </summary>
        Public Shared Function hf_Auditors_Name_Aud_Name_and_Aud_op(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "AUDNAME"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    ' A reply that passes IsNumeric goes to the branch above instead. For example,
                    ' a reply made only of digits such as "007" would come back as the Double 7,
                    ' losing its leading zeros.
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches SALESTINV through the same sequence: symbol check, license check, lookup string,
        ''' request and conversion.
        ''' </summary>
        Public Shared Function hf_Sale_of_Short_Term_Investments(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "SALESTINV"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                ' Because normalizeDecimalSeparator wraps getURLString inside the Try, an
                ' exception from either call lands in the Catch below.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches ADDPAIDCAP. On failure the Catch returns the text "NA", so a formula that adds
        ''' this cell to others sees text rather than a number.
        ''' </summary>
        Public Shared Function hf_Additional_Paid_in_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "ADDPAIDCAP"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                ' year and quarter are appended last, in that order, as in the other functions in
                ' this file.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches ACCRULIA by the shared flow.
        ''' </summary>
        Public Shared Function hf_Accrued_Liabilities(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "ACCRULIA"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                ' A whitespace-only quarter such as " " is not equal to "", so it is sent as is
                ' rather than replaced by "2".
                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches RECVPCTREV. The number is returned exactly as parsed from the reply; no scaling
        ''' is applied here.
        ''' </summary>
        Public Shared Function hf_Receivables_as_a_Percentage_of_Revenue(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "RECVPCTREV"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    ' CDbl only ever sees text that has already passed IsNumeric.
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches OTHERINC following the same steps as hf_Effective_Tax_Rate.
        ''' </summary>
        Public Shared Function hf_Other_Income_Net(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "OTHERINC"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches OTHSPECIALCHG. Whatever the field code's length, the path still carries only the
        ''' last three characters of findString.
        ''' </summary>
        Public Shared Function hf_Other_Special_Charges(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "OTHSPECIALCHG"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches PRCBOOKIND through the shared flow; an empty quarter is sent as "2", as
        ''' everywhere else in this file.
        ''' </summary>
        Public Shared Function hf_Price_Book_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "PRCBOOKIND"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches HIGHPE by the shared flow.
        ''' </summary>
        Public Shared Function hf_High_price_Earnings_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "HIGHPE"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches EARNEQINT. None of the arguments is range-checked here, so a year such as "abc"
        ''' still produces a request.
        ''' </summary>
        Public Shared Function hf_Earnings_from_Equity_Interest(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "EARNEQINT"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches INCCUMEFF by the shared flow.
        ''' </summary>
        Public Shared Function hf_Income_from_Cumulative_Effect_of_Accounting_chg(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "INCCUMEFF"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches DEPSCUMEFF with the same request shape as hf_Diluted_EPS_from_Total_Operations;
        ''' only the field code differs.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Cumulative_Effect_of_Accounting_chg(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "DEPSCUMEFF"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches PRCFREECASHFLOW by the shared flow.
        ''' </summary>
        Public Shared Function hf_Price_Free_Cash_Flow_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "PRCFREECASHFLOW"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches TOTCOMMSHOS. A plain-digit reply such as "1234567890" passes IsNumeric and is
        ''' returned as the Double 1234567890.
        ''' </summary>
        Public Shared Function hf_Total_Common_Shares_Outstanding(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "TOTCOMMSHOS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Fetches COMMSTOCKEQ by the shared flow.
        ''' </summary>
        Public Shared Function hf_Common_Stock_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg

                End If

                Dim fieldCode = "COMMSTOCKEQ"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"

                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" & Microsoft.VisualBasic.Right(findString, 3) + "/" + year + "/" + quarter


                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If (IsNumeric(replyText)) Then
                    Return CDbl(replyText)
                Else
                    Return replyText

                End If

            Catch ex As Exception

                ' As in each function above, the failure result is the text "NA", the same value
                ' returned for a rejected symbol, so a cell cannot tell the two cases apart.
                Return "NA"

            End Try
        End Function

    End Class

End Class

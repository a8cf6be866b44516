' Exposes worksheet functions that each fetch one fundamental figure for a ticker symbol, year and
' quarter from a web API and hand it back to the calling cell. Every function follows the same
' path: reject the symbol through CheckSymbol, check the Type4 subscription, build a query string
' with ToFindString, keep its last three characters as a URL segment, call getURLString, normalize
' the decimal separator, then return a Double for a numeric reply or the raw text otherwise. The
' functions keep no state of their own; they read the base address from
' publicvars.MainUrlForAPISetting and the licence text from msg. Apart from the metric code they
' are identical, except that two of them overwrite the TTM argument.
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Data.SqlClient
Imports System.Net.Http
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Wizard
Imports DevExpress.XtraPivotGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid
Imports System.Windows.Forms.Design.AxImporter
Imports System.Drawing.Imaging
Imports System.Configuration.ConfigurationManager
Imports System.Configuration.Install
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports NorriRia.ExcelHelper
Imports NorriRia.Slack
Imports DevExpress.XtraRichEdit.Commands
Imports System.Net.Http.Headers
Imports System.Data.OleDb
Imports Tweetinvi
Imports Tweetinvi.Parameters
Imports Newtonsoft.Json
Imports RestSharp

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns the ASSETSNC value. The return type is Object so one cell can receive either a
        ''' Double or a text marker: "NA" for a rejected symbol or any exception, the licence
        ''' message when the Type4 check fails, or the service's own reply when it is not numeric.
        ''' When the cell omits them, quarter arrives as "1" and TTM as an empty string.
        ''' </summary>
        Public Shared Function hf_Assets_Non_Current(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            ' The symbol check sits outside the Try, so an exception thrown by CheckSymbol itself
            ' propagates to the caller instead of becoming "NA". A False result returns before any
            ' licence check or request is made.
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            ' From here on, every step, including the network call and the CDbl conversion, is
            ' inside the Try, so any failure becomes the plain text "NA" rather than an error
            ' value in the cell.
            Try

                ' The licence is checked before any request is built, so a user without the Type4
                ' subscription never causes a call to the service. The function returns whatever
                ' text msg holds at that moment.
                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The metric code is the only line that separates most functions in this file. The
                ' same variable goes into ToFindString and, unchanged, into the URL, so editing it
                ' here changes both together.
                Dim sMetric As String = "ASSETSNC"
                ' ToFindString receives the upper-cased symbol and the quarter exactly as the
                ' caller passed it, including an empty one, because the empty-quarter substitution
                ' below runs after this call. A Nothing symbol that reaches ToUpper throws here,
                ' and the Catch turns that into "NA".
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                ' An empty quarter is replaced by "2" for the URL only. An omitted argument
                ' already arrives as "1", so this branch runs only when the argument comes in as
                ' an empty string.
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The request path is base +
                ' getFundamentalValue/symbol/metric/suffix/year/quarter, where suffix is the last
                ' three characters of sQuery, or the whole string if it is shorter. For Symbol
                ' "abc", year "X" and quarter "", the tail reads
                ' getFundamentalValue/abc/ASSETSNC/suffix/X/2. The symbol keeps the caller's
                ' casing here, unlike the upper-cased copy given to ToFindString, and symbol and
                ' year are inserted as given.
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                ' The reply passes through normalizeDecimalSeparator before the numeric test, so
                ' the test and the conversion below both work on the normalized text rather than
                ' on the raw reply.
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                ' Only a reply that IsNumeric accepts becomes a Double. Anything else, including
                ' an empty reply or a message text from the service, skips this branch and is
                ' returned to the cell as text.
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                ' The exception object is discarded, so a network error, a failed conversion and a
                ' failing helper all show up in the cell as the same "NA".
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Same path as hf_Assets_Non_Current with metric CASHNEQ. A reply of "1234.5" comes back
        ''' as the Double 1234.5, while a non-numeric reply such as "no data" reaches the cell
        ''' unchanged as text.
        ''' </summary>
        Public Shared Function hf_Cash_and_Equivalents(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "CASHNEQ"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The year segment is concatenated as typed. With year "X" and the default quarter
                ' "1", the request ends in /CASHNEQ/suffix/X/1, so a badly formed year is sent to
                ' the service as it stands and whatever it replies is returned.
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Differs from hf_Cash_and_Equivalents only in sending CASHNEQUSD instead of CASHNEQ. The
        ''' licence tier, query suffix rule and URL layout are the same.
        ''' </summary>
        Public Shared Function hf_Cash_and_Equivalents_USD(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "CASHNEQUSD"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                ' Defaulting only empty strings means a quarter such as "0" or "5" is passed
                ' through to the URL untouched. No range is enforced in this function.
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric RECEIVABLES. Like every function here it is gated on Type4, so moving a single
        ''' metric to another tier means editing that function alone.
        ''' </summary>
        Public Shared Function hf_Trade_and_Non_Trade_Receivables(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "RECEIVABLES"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    ' Replacing the quarter does not re-run ToFindString. For an empty quarter,
                    ' the suffix segment comes from a query built with "", while the last URL
                    ' segment shows "2".
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric INTANGIBLES; otherwise the same steps as the functions above.
        ''' </summary>
        Public Shared Function hf_Goodwill_and_Intangible_Assets(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "INTANGIBLES"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                ' getURLString is called with True as its second argument in every function in
                ' this file, so any change to that flag would have to be made in each one.
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric INVENTORY. The returned Double is whatever CDbl produces from the normalized
        ''' reply; this function applies no scaling or rounding.
        ''' </summary>
        Public Shared Function hf_Inventory(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "INVENTORY"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                ' CDbl runs only after IsNumeric, but any exception it still throws is caught
                ' below and becomes "NA" rather than reaching the cell.
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric LIABILITIES. Together with the next two functions (LIABILITIESC and
        ''' LIABILITIESNC) it issues one request per call, so a sheet showing all three for the same
        ''' symbol, year and quarter makes three separate calls.
        ''' </summary>
        Public Shared Function hf_Total_Liabilities(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "LIABILITIES"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric LIABILITIESC; only the code string differs from hf_Total_Liabilities.
        ''' </summary>
        Public Shared Function hf_Current_Liabilities(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The code is a plain literal with no shared constant, so renaming a metric on the
                ' service side means finding each literal in this file.
                Dim sMetric As String = "LIABILITIESC"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric LIABILITIESNC, the third of the liability functions.
        ''' </summary>
        Public Shared Function hf_Liabilities_Non_Current(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "LIABILITIESNC"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric DEBT. A non-numeric reply is returned as-is, so the cell can show service text
        ''' where a number was expected.
        ''' </summary>
        Public Shared Function hf_Total_Debt(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "DEBT"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric DEBTUSD; differs from hf_Total_Debt only in the code string sent.
        ''' </summary>
        Public Shared Function hf_Total_Debt_USD(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "DEBTUSD"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                ' With the default quarter "1" this branch is skipped and both ToFindString and
                ' the URL see "1"; the two disagree only when an empty string is passed.
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric PAYABLES; same checks, URL layout and return types as the other balance-sheet
        ''' functions.
        ''' </summary>
        Public Shared Function hf_Trade_and_Non_Trade_Payables(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "PAYABLES"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric EQUITY. The licence check precedes the request, so an unlicensed sheet shows the
        ''' msg text in every cell using this function without touching the network.
        ''' </summary>
        Public Shared Function hf_Shareholders_Equity(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "EQUITY"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric EQUITYUSD; differs from hf_Shareholders_Equity only in the code string.
        ''' </summary>
        Public Shared Function hf_Shareholders_Equity_USD(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "EQUITYUSD"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric RETEARN. A negative figure comes back as a negative Double when IsNumeric accepts
        ''' the normalized reply.
        ''' </summary>
        Public Shared Function hf_Accumulated_Retained_Earnings_Deficit(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "RETEARN"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric INVESTMENTS. This function and the next two differ only in the code suffix (none,
        ''' C, NC), and each makes its own request.
        ''' </summary>
        Public Shared Function hf_Investments(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "INVESTMENTS"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric INVESTMENTSC; otherwise identical to hf_Investments.
        ''' </summary>
        Public Shared Function hf_Investments_Current(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "INVESTMENTSC"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric INVESTMENTSNC; otherwise identical to hf_Investments.
        ''' </summary>
        Public Shared Function hf_Investments_NonCurrent(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "INVESTMENTSNC"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric ACCOCI; same path, with "NA" for a rejected symbol or any exception.
        ''' </summary>
        Public Shared Function hf_Accumulated_Other_Comprehensive_Income(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "ACCOCI"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric ASSETTURNOVER. Unlike the functions above, this one ignores the caller's TTM
        ''' argument, as the assignment below shows.
        ''' </summary>
        Public Shared Function hf_Asset_Turnover(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' TTM is overwritten before ToFindString runs, so ToFindString always receives
                ' "TTM" here whatever the caller passes, including the empty default. The URL
                ' itself has no TTM segment; any effect reaches it only through the
                ' three-character suffix.
                TTM = "TTM"
                Dim sMetric As String = "ASSETTURNOVER"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric ASSETSAVG, with the same forced TTM as hf_Asset_Turnover; these are the only two
        ''' functions in this file that override it.
        ''' </summary>
        Public Shared Function hf_Average_Assets(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' The assignment comes after the licence check, so an unlicensed call returns msg
                ' regardless of TTM; the override only affects the query passed to ToFindString.
                TTM = "TTM"
                Dim sMetric As String = "ASSETSAVG"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

        ''' <summary>
        ''' Metric BVPS, without the TTM override used by the two functions above; the caller's TTM
        ''' value reaches ToFindString unchanged.
        ''' </summary>
        Public Shared Function hf_Book_Value_per_Share(ByVal Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (Not CheckSymbol(Symbol)) Then
                Return "NA"
            End If

            Try

                If IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim sMetric As String = "BVPS"
                Dim sQuery As String = ToFindString(sMetric, Symbol.ToUpper(), quarter, TTM)

                Dim sUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                sUrl = publicvars.MainUrlForAPISetting + "getFundamentalValue/" + Symbol + "/" + sMetric + "/" + Right(sQuery, 3) + "/" + year + "/" + quarter
                Dim result As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(sUrl, True))
                ' A per-share figure goes through the same IsNumeric and CDbl steps as the totals,
                ' so it reaches the cell as a Double without any rounding in this code.
                If (IsNumeric(result)) Then
                    Return CDbl(result)
                End If
                Return result

            Catch ex As Exception
                Return "NA"
            End Try
            End Function

    End Class

End Class

' Excel worksheet functions that each fetch one fundamental value for a stock symbol from the
' add-in's web API, built as an Add-in Express XLL module whose nested container holds the Public
' Shared functions. Every function runs the same steps: validate the symbol, check the Type4
' licence, build a lookup string with ToFindString, and put its last three characters into a
' getFundamentalValue URL with the year and quarter. The response is fetched with getURLString and
' passed through normalizeDecimalSeparator. It is returned as a Double when numeric and as text
' otherwise. The functions differ only in the fundamental tag they send, and they share no state
' beyond the module-level settings they read.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports AddinExpress.XL
Imports System.Net.Http
Imports Newtonsoft.Json
Imports NorriRia.Forms.MarketUserControl
Imports DotNetOpenMail
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPivotGrid
Imports NorriRia.MACD
Imports DevExpress.Office.Utils
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports DevExpress.DashboardCommon.ViewModel
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.Spreadsheet
Imports NorriRia.Tweetinvi
Imports MathNet
Imports DevExpress.XtraEditors.Filtering.Templates

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns the value stored under the CASHFLOWPS tag. The Object return type lets one cell
        ''' receive either a Double or a text such as "NA" or the licence message.
        ''' </summary>
        Public Shared Function hf_Cash_Flow_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            ' This check sits outside the Try block, so an exception thrown by CheckSymbol reaches
            ' the caller instead of becoming "NA". A rejected symbol returns "NA" before the
            ' licence is consulted.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "CASHFLOWPS"
                ' ToFindString gets the uppercased symbol and the quarter exactly as supplied,
                ' before the empty-quarter default below is applied, so an empty quarter reaches
                ' it as "".
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Worked example: with Symbol "msft", year "2020" and quarter omitted (so "1"),
                ' the path after the base setting is "getFundamentalValue/msft/CASHFLOWPS/" plus
                ' the last three characters of valtofetch, then "/2020/1".
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches the DEPSTAXLOSSCF value through the same lookup-and-fetch sequence.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Tax_Loss_Carry_Forward(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                ' The licence check is inside the Try, so an exception raised while checking
                ' yields "NA" rather than msg.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "DEPSTAXLOSSCF"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches TOTFIXASS. When quarter is omitted, the default "1" is used, and the
        ''' empty-string branch below does not apply.
        ''' </summary>
        Public Shared Function hf_Total_Fixed_Assets(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "TOTFIXASS"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                ' Only an exactly empty quarter is replaced with "2". A value such as " " is not
                ' empty, so it is sent unchanged into both ToFindString and the URL.
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches the NORMINC value for the given symbol, year and quarter.
        ''' </summary>
        Public Shared Function hf_Normalized_Income(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "NORMINC"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Right takes the last three characters of valtofetch. A result shorter than three
                ' characters is used whole, so a two-character result puts just those two
                ' characters in the path.
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches REVTOASS. The year is not checked here: any text, for example "FY20", is placed
        ''' verbatim into the URL and the server's reply decides the result.
        ''' </summary>
        Public Shared Function hf_Revenue_to_Assets(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "REVTOASS"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches NONCURRDEFTAX for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Non_Current_Deferred_Income_Taxes(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "NONCURRDEFTAX"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                ' An empty response fails IsNumeric and is returned as "", so the cell shows empty
                ' text rather than zero.
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches NORMINCPEREMP for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Normalized_Income_per_Employee(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "NORMINCPEREMP"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                ' The test and the conversion both work on the normalized text. For example, a
                ' normalized reply "1234.5" passes IsNumeric and becomes the Double 1234.5 under
                ' the current culture.
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches LTDEBTPS for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Long_Term_Debt_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "LTDEBTPS"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The URL keeps Symbol in the case the user typed; only ToFindString received the
                ' uppercased form. For example, "msft" appears in the path as "/msft/LTDEBTPS/".
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches INCTAXLOSSCF for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Income_from_Tax_Loss_Carry_Forward(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' The tag is the only value that differs between these functions. Changing it
                ' changes both what ToFindString receives and the path segment sent to the server.
                Dim fundamentaltag = "INCTAXLOSSCF"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches PRETAXPROFIND for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Pre_Tax_Profit_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "PRETAXPROFIND"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                ' Non-numeric replies are not turned into "NA". Any text the server sends back
                ' appears in the cell unchanged.
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches TRESSH for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Treasury_Shares(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "TRESSH"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches DEBTEQLND. TTM never appears in the URL directly; it reaches the server only
        ''' through the last three characters of ToFindString's result.
        ''' </summary>
        Public Shared Function hf_Debt_Equity_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "DEBTEQLND"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches NOTESPAY for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Notes_Payable(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "NOTESPAY"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                ' The default is applied after ToFindString has run. Moving it above that call
                ' would change the value ToFindString receives for an empty quarter from "" to
                ' "2".
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches DEPRECIATION. The call waits for getURLString to return a string, so each
        ''' recalculated cell performs one fetch before it gets a result.
        ''' </summary>
        Public Shared Function hf_Depreciation(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "DEPRECIATION"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches PTEMP. The reply is still converted to Double, so a count such as "250" comes
        ''' back as 250.0.
        ''' </summary>
        Public Shared Function hf_Number_of_Part_Time_Employees(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "PTEMP"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches INTPCTINVCAP. No scaling is applied, so a reply of "12.5" stays 12.5 rather than
        ''' becoming 0.125.
        ''' </summary>
        Public Shared Function hf_Interest_as_a_Percentage_of_Invested_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "INTPCTINVCAP"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches CASHBEGIN. With year "2021" and quarter "4", the URL ends in "/2021/4".
        ''' </summary>
        Public Shared Function hf_Cash_at_Beginning_of_Period(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "CASHBEGIN"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches ASSTURNOVRIND for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Asset_Turn_Over_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "ASSTURNOVRIND"
                ' If CheckSymbol accepted a Nothing symbol, calling ToUpper here would throw
                ' inside the Try, and the function would return "NA".
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches OPINCAFTERDEP for the symbol and period.
        ''' </summary>
        Public Shared Function hf_Operating_Income_After_Depreciation(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                ' The licence check runs before any URL is built, so an invalid licence returns
                ' msg without making a network request.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "OPINCAFTERDEP"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches WRKCAPPCTEQ. Copies of this body stay consistent only if the tag string and the
        ''' function name are the sole changes.
        ''' </summary>
        Public Shared Function hf_Working_Capital_as_a_Percentage_of_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "WRKCAPPCTEQ"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches NORMINVCAP, following the same validate, licence, lookup, fetch and convert
        ''' order as the functions above.
        ''' </summary>
        Public Shared Function hf_Normalized_Return_on_Invested_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fundamentaltag = "NORMINVCAP"
                Dim valtofetch = ToFindString(fundamentaltag, Symbol.ToUpper(), quarter, TTM)
                Dim url = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The base address comes from publicvars.mainurlforapisetting, so whatever that
                ' setting holds at call time is where every function in this container sends its
                ' request.
                url = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fundamentaltag & "/" & Right(valtofetch, 3) & "/" & year & "/" & quarter
                Dim strr As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(url, True))
                If IsNumeric(strr) Then
                    Return CDbl(strr)
                Else
                    Return strr
                End If
            Catch ex As Exception
                ' Returning "NA" here gives the same result as a rejected symbol, so a caller
                ' cannot tell a failed request from an invalid symbol by the returned value.
                Return "NA"
            End Try
        End Function

    End Class
End Class

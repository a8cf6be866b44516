' Exposes a set of shared functions that each fetch one historical fundamental value for a ticker
' symbol from a web API and return it either as a number or as the server's text. Every function
' runs the same pipeline. It checks the symbol and the subscription licence, then takes a
' three-character suffix from ToFindString. It builds a getFundamentalValue URL from
' publicvars.mainurlforapisetting, fetches it through getURLString, normalises the decimal
' separator and converts numeric replies with CDbl. The functions keep no state of their own. They
' differ only in the field code they request and in whether they force the TTM argument to "TTM".
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic
Imports System.Resources
Imports System
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Security
Imports System.Dynamic

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns the CURRENTRATIO field for Symbol, year and quarter. The result is a Double when
        ''' the reply parses as a number; otherwise it is the reply text, "NA" or msg. Every
        ''' function below repeats these steps line for line, so any change to the URL layout, the
        ''' defaults or the error handling must be made in each one separately.
        ''' </summary>
        Public Shared Function hf_Current_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            ' The symbol check runs before the Try block. A rejected symbol therefore yields "NA"
            ' without a licence check or network call, and an exception raised by CheckSymbol
            ' itself is not caught by this function.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                ' An invalid licence returns the shared msg value rather than "NA", so a caller
                ' can tell a licensing failure apart from a bad symbol or a failed fetch.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "CURRENTRATIO"
                ' ToFindString receives the uppercased symbol and the quarter exactly as the
                ' caller passed it, because the empty-quarter default is applied only afterwards.
                ' Only the last three characters of its result are used.
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                ' This default applies after ToFindString has already run. An empty quarter
                ' therefore reaches ToFindString as "" but is sent to the server as "2". An
                ' omitted quarter argument arrives as "1" and is sent unchanged.
                If (quarter = "") Then quarter = "2"
                ' The segments are joined without URL encoding, and Symbol goes in as typed, not
                ' uppercased. For example, Symbol "abc", a str ending in "XYZ" and an empty
                ' quarter give base + "getFundamentalValue/abc/CURRENTRATIO/XYZ/" + year + "/2".
                ' If str is shorter than three characters, Right returns the whole of it.
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                ' The reply passes through normalizeDecimalSeparator before the numeric test, so
                ' IsNumeric and CDbl below judge the normalised text, not the raw reply.
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                ' Assigning to the function name sets the return value. Numeric text becomes a
                ' Double, and any other text is handed back unchanged as a String.
                If IsNumeric(resp) Then hf_Current_Ratio = CDbl(resp) Else hf_Current_Ratio = resp
            Catch ex As Exception
                ' Any exception inside the Try block becomes "NA", whether it comes from
                ' ToFindString, the fetch, the normalisation or CDbl. The cause is not passed on
                ' to the caller.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline as hf_Current_Ratio, requesting field code "DE". The caller's TTM argument
        ''' goes through to ToFindString unchanged, so it can affect the suffix placed in the URL.
        ''' </summary>
        Public Shared Function hf_Debt_to_Equity_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "DE"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                ' As in every function here, a non-numeric reply is returned as text instead of
                ' raising an error, so the caller must handle a String as well as a Double.
                If IsNumeric(resp) Then hf_Debt_to_Equity_Ratio = CDbl(resp) Else hf_Debt_to_Equity_Ratio = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting DILUTIONRATIO. The caller's TTM value is passed through
        ''' unchanged, and an empty quarter is still sent as "2".
        ''' </summary>
        Public Shared Function hf_Share_Dilution_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "DILUTIONRATIO"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Share_Dilution_Ratio = CDbl(resp) Else hf_Share_Dilution_Ratio = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting DIVYIELD. TTM and quarter reach ToFindString exactly as
        ''' supplied.
        ''' </summary>
        Public Shared Function hf_Dividend_Yield(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "DIVYIELD"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Dividend_Yield = CDbl(resp) Else hf_Dividend_Yield = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EBITDA. It differs from hf_EBITDA_USD below only in its field
        ''' code, and neither function overrides TTM.
        ''' </summary>
        Public Shared Function hf_EBITDA(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "EBITDA"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_EBITDA = CDbl(resp) Else hf_EBITDA = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EBITDAUSD. The caller's TTM argument is honoured here, unlike
        ''' the margin and growth functions that follow.
        ''' </summary>
        Public Shared Function hf_EBITDA_USD(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "EBITDAUSD"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_EBITDA_USD = CDbl(resp) Else hf_EBITDA_USD = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EBITDAMARGIN. The TTM parameter is overwritten before use, so
        ''' the value the caller passes has no effect.
        ''' </summary>
        Public Shared Function hf_EBITDA_Margin(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' Whatever the caller passes, including "", is replaced here. ToFindString
                ' therefore always receives "TTM", and the URL suffix depends only on the field
                ' code, the symbol and the quarter.
                TTM = "TTM"
                Dim fieldname1 As String = "EBITDAMARGIN"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_EBITDA_Margin = CDbl(resp) Else hf_EBITDA_Margin = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EPSDILGROWTH1YR. TTM is forced to "TTM" just as in
        ''' hf_EBITDA_Margin.
        ''' </summary>
        Public Shared Function hf_EPS_Diluted_Growth(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' Overwriting the parameter means two calls that differ only in their TTM argument
                ' send identical URLs.
                TTM = "TTM"
                Dim fieldname1 As String = "EPSDILGROWTH1YR"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_EPS_Diluted_Growth = CDbl(resp) Else hf_EPS_Diluted_Growth = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EPSGROWTH1YR. The caller's TTM argument is ignored because it
        ''' is replaced before ToFindString runs.
        ''' </summary>
        Public Shared Function hf_EPS_Growth(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' The override comes after the licence check but before ToFindString, which is the
                ' only place this function reads TTM.
                TTM = "TTM"
                Dim fieldname1 As String = "EPSGROWTH1YR"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_EPS_Growth = CDbl(resp) Else hf_EPS_Growth = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EQUITYAVG. TTM is forced to "TTM", so only Symbol, year and
        ''' quarter change the request.
        ''' </summary>
        Public Shared Function hf_Average_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' As in the other averaging and ratio functions, this line discards the caller's
                ' TTM value.
                TTM = "TTM"
                Dim fieldname1 As String = "EQUITYAVG"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Average_Equity = CDbl(resp) Else hf_Average_Equity = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EV. The caller's TTM value is passed through unchanged, unlike
        ''' the EV/EBIT and EV/EBITDA functions that follow.
        ''' </summary>
        Public Shared Function hf_Enterprise_Value(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "EV"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Enterprise_Value = CDbl(resp) Else hf_Enterprise_Value = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EVEBIT. TTM is forced to "TTM" before the suffix is derived.
        ''' </summary>
        Public Shared Function hf_Enterprise_Value_over_EBIT(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' The override means the TTM argument in this signature only keeps the parameter
                ' list the same as the other functions; its value is never read.
                TTM = "TTM"
                Dim fieldname1 As String = "EVEBIT"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Enterprise_Value_over_EBIT = CDbl(resp) Else hf_Enterprise_Value_over_EBIT = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting EVEBITDA. TTM is forced to "TTM", exactly as in
        ''' hf_Enterprise_Value_over_EBIT.
        ''' </summary>
        Public Shared Function hf_Enterprise_Value_over_EBITDA(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' Because the parameter is reassigned, ToFindString sees "TTM" even when the
                ' caller passes an empty string or any other text.
                TTM = "TTM"
                Dim fieldname1 As String = "EVEBITDA"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Enterprise_Value_over_EBITDA = CDbl(resp) Else hf_Enterprise_Value_over_EBITDA = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting FCF. The caller's TTM value reaches ToFindString unchanged.
        ''' </summary>
        Public Shared Function hf_Free_Cash_Flow(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "FCF"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Free_Cash_Flow = CDbl(resp) Else hf_Free_Cash_Flow = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting FCFPS. TTM is passed through, and an empty quarter is sent as
        ''' "2" after the suffix has been derived.
        ''' </summary>
        Public Shared Function hf_Free_Cash_Flow_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "FCFPS"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Free_Cash_Flow_per_Share = CDbl(resp) Else hf_Free_Cash_Flow_per_Share = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting FXUSD. Symbol is still checked and placed in the URL, and TTM
        ''' is passed through unchanged.
        ''' </summary>
        Public Shared Function hf_Foreign_Currency_to_USD_Exchange_Rate(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "FXUSD"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Foreign_Currency_to_USD_Exchange_Rate = CDbl(resp) Else hf_Foreign_Currency_to_USD_Exchange_Rate = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting GROSSMARGIN. TTM is forced to "TTM", so the caller's argument
        ''' is ignored.
        ''' </summary>
        Public Shared Function hf_Gross_Margin(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' This reassignment happens inside the Try block after the licence check, so an
                ' invalid licence still returns msg before TTM is touched.
                TTM = "TTM"
                Dim fieldname1 As String = "GROSSMARGIN"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Gross_Margin = CDbl(resp) Else hf_Gross_Margin = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline with TTM forced to "TTM". The field code requested from the server is
        ''' INTERESTBURDEN, so the value returned is whatever the server holds under that code.
        ''' </summary>
        Public Shared Function hf_Financial_Leverage(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                TTM = "TTM"
                ' Unlike the other functions, this field code does not follow the function's name.
                ' A change to one must be checked against the other before editing.
                Dim fieldname1 As String = "INTERESTBURDEN"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Financial_Leverage = CDbl(resp) Else hf_Financial_Leverage = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting INVCAP. The caller's TTM argument is honoured, unlike in
        ''' hf_Invested_Capital_Average below.
        ''' </summary>
        Public Shared Function hf_Invested_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                Dim fieldname1 As String = "INVCAP"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Invested_Capital = CDbl(resp) Else hf_Invested_Capital = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting INVCAPAVG. TTM is forced to "TTM", so this function and
        ''' hf_Invested_Capital can send different suffixes for the same inputs.
        ''' </summary>
        Public Shared Function hf_Invested_Capital_Average(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' With TTM fixed, the suffix changes only through Symbol and the quarter value
                ' passed to ToFindString.
                TTM = "TTM"
                Dim fieldname1 As String = "INVCAPAVG"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Invested_Capital_Average = CDbl(resp) Else hf_Invested_Capital_Average = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same pipeline, requesting LEVERAGERATIO. TTM is forced to "TTM", and any failure after
        ''' the licence check returns "NA".
        ''' </summary>
        Public Shared Function hf_Leverage_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then Return msg
                ' Like the other forced cases, this line makes the caller's TTM argument
                ' irrelevant to both ToFindString and the final URL.
                TTM = "TTM"
                Dim fieldname1 As String = "LEVERAGERATIO"
                Dim str As String = ToFindString(fieldname1, Symbol.ToUpper(), quarter, TTM)
                Dim myurl As String = ""
                If (quarter = "") Then quarter = "2"
                myurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldname1 + "/" + Right(str, 3) + "/" + year + "/" + quarter
                Dim resp As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(myurl, True))
                If IsNumeric(resp) Then hf_Leverage_Ratio = CDbl(resp) Else hf_Leverage_Ratio = resp
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class
End Class

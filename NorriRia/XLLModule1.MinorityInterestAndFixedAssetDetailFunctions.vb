' Exposes a set of worksheet functions, each of which fetches one fundamental value for a ticker
' symbol, year and quarter from a web API and returns it to the cell. Every function takes the
' same path. It checks the symbol, requires a Type4 license, and builds a lookup key from a fixed
' field code with ToFindString. It then assembles a URL from publicvars.mainurlforapisetting and
' returns the normalized response of getURLString as a Double when numeric, or as text otherwise.
' The functions differ only in name and field-code constant. Besides the base URL, they share only
' msg, which they return on a license failure.
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports RestSharp
Imports NorriRia.Common
Imports System.Data.OleDb
Imports NorriRia.Forms.ContentForms
Imports System.Windows.Forms
Imports System.Math
Imports NorriRia.Forms
Imports Tweetinvi.Models
Imports NorriRia.Common.Functions
Imports NorriRia.Properties
Imports MathNet.Numerics.Statistics.Mcmc

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    Friend Partial Class XLLContainer


        ''' <summary>
        ''' Fetches the MINORINT value. A failed symbol check returns "NA" before the Try, so an
        ''' exception raised by CheckSymbol itself is not caught here. Anything inside the Try that
        ''' throws also yields "NA". The return type is Object so that one cell can receive either a
        ''' Double or a string.
        ''' </summary>
        Public Shared Function hf_Minority_Interest(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                ' The license check runs inside the Try. When it fails, the function returns msg
                ' as it stands and makes no request.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "MINORINT"

                ' The key is built from the upper-cased symbol and the quarter exactly as passed,
                ' before the blank-quarter default below is applied. A blank quarter therefore
                ' reaches ToFindString as "" while the URL gets "2". TTM is used only here and
                ' never appears in the URL on its own.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                ' Only an empty string is replaced. An omitted argument uses the declared default
                ' "1" instead, so hf_Minority_Interest("abc","2020") requests quarter 1, while
                ' hf_Minority_Interest("abc","2020","") requests quarter 2.
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Only the last three characters of the key go into the path, and a key shorter
                ' than three characters goes in whole. The base URL is joined with no separator,
                ' so it has to end with "/". Symbol keeps the caller's case here even though the
                ' key used the upper-cased form. year goes in as typed. For Symbol "abc", year
                ' "2020" and a blank quarter, the path ends in "getFundamentalValue/abc/MINORINT/"
                ' & Right(findString, 3) & "/2020/2".
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                ' getURLString is called with True as its second argument. Its text passes through
                ' normalizeDecimalSeparator before any parsing, so the numeric test below sees
                ' only the normalized form.
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                ' IsNumeric and CDbl both read the string with the current culture. Where "." is
                ' the decimal separator, a normalized response of "1234.5" comes back as the
                ' Double 1234.5, while any non-numeric response text is returned unchanged as a
                ' string.
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                ' Failures from ToFindString, the request or the conversion all end here. The
                ' exception is discarded, and the cell shows the same "NA" text as a rejected
                ' symbol.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the EARNIND value through the same steps as hf_Minority_Interest; only the
        ''' field-code constant differs.
        ''' </summary>
        Public Shared Function hf_Earnings_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "EARNIND"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Traced with the defaults: hf_Earnings_Indicator("msft","2021") keeps quarter
                ' "1", so the path ends in "/EARNIND/" & Right(findString, 3) & "/2021/1", with
                ' "msft" still lower-case.
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the INCRESTRUCT value with the shared steps. year is a String and is never
        ''' checked, so a value such as "FY2020" is placed in the path as typed and the request is
        ''' still sent.
        ''' </summary>
        Public Shared Function hf_Income_Restructuring_and_MandA(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "INCRESTRUCT"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the LOANRECV value with the shared steps. On a license failure the cell receives
        ''' msg rather than "NA", so the two outcomes can be told apart by their text.
        ''' </summary>
        Public Shared Function hf_Loans_Receivable(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "LOANRECV"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the ISSUEDEBT value with the shared steps. A quarter given as "4" passes
        ''' unchanged into both the key and the URL, because only the empty string is rewritten.
        ''' </summary>
        Public Shared Function hf_Issuance_of_Debt(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "ISSUEDEBT"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the LAND value with the shared steps. Nothing is stored in this method between
        ''' calls, so each recalculation of a cell that uses it calls getURLString again.
        ''' </summary>
        Public Shared Function hf_Land_and_Improvements(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "LAND"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the DECOTHWORKCAP value with the shared steps. Signed results survive the
        ''' conversion: if the normalized text is "-350", IsNumeric accepts it and the cell gets the
        ''' Double -350.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Other_Working_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "DECOTHWORKCAP"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the CUMTRANSADJ value with the shared steps. Adding another function of this
        ''' kind means copying this body and changing only the name and the field-code constant,
        ''' since the rest of the URL is built the same way.
        ''' </summary>
        Public Shared Function hf_Cumulative_Translation_Adjustment(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "CUMTRANSADJ"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the COSTINXS value with the shared steps. An empty response fails IsNumeric and
        ''' is returned as an empty string, not as zero.
        ''' </summary>
        Public Shared Function hf_Cost_in_Excess(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "COSTINXS"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the COMMSHOS value with the shared steps. Large counts convert exactly:
        ''' "1500000000" becomes the Double 1.5E9, which lies well inside the range where Double
        ''' holds whole numbers without rounding.
        ''' </summary>
        Public Shared Function hf_Shares_Outstanding_Common_Class_Only(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "COMMSHOS"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the DEPSEXTRAINC value with the shared steps. A response such as "0.05" becomes
        ''' the Double 0.05 and can be used directly in sheet arithmetic.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Extraordinary_Income(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "DEPSEXTRAINC"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the CASHPCTREV value with the shared steps. No scaling is applied here, so a
        ''' normalized response of "12.5" reaches the cell as 12.5, not 0.125.
        ''' </summary>
        Public Shared Function hf_Cash_as_a_Percentage_of_Revenue(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "CASHPCTREV"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the ACCRUEXP value with the shared steps. Symbol.ToUpper() is used only for the
        ''' key; the URL carries Symbol as the caller typed it.
        ''' </summary>
        Public Shared Function hf_Accrued_Expenses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "ACCRUEXP"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the YTDEPSTOTOP value with the shared steps. Both quarter and TTM still feed the
        ''' key, and the quarter after its blank default is the last path segment.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Total_Operations_Year_to_Date(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "YTDEPSTOTOP"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the CFAMORTINTANG value with the shared steps. Any exception from getURLString,
        ''' such as a failed request, surfaces only as "NA", with no detail kept.
        ''' </summary>
        Public Shared Function hf_Amortization_of_Intangibles(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "CFAMORTINTANG"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the BSLCURRDEFTAX value with the shared steps. The license check comes after the
        ''' symbol check, so an invalid symbol gets "NA" even when the license check would also have
        ''' failed.
        ''' </summary>
        Public Shared Function hf_Current_Deferred_Income_Taxes(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "BSLCURRDEFTAX"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the INVENPCTREV value with the shared steps. As with the other percentage field,
        ''' the number is returned exactly as the normalized response gives it.
        ''' </summary>
        Public Shared Function hf_Inventory_as_Percentage_Revenue(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "INVENPCTREV"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the BUILDING value with the shared steps. For Symbol "xyz", year "2019" and
        ''' quarter "3", the path ends in "/xyz/BUILDING/" &amp; Right(findString, 3) &amp;
        ''' "/2019/3".
        ''' </summary>
        Public Shared Function hf_Building_and_Improvements(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "BUILDING"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the NETCASHCONTOP value with the shared steps. Because the result is either a
        ''' Double or a string, formulas that add it to other cells must handle a text result such
        ''' as "NA".
        ''' </summary>
        Public Shared Function hf_Net_cash_from_Continuing_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "NETCASHCONTOP"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the CONSINPROG value with the shared steps. The year and quarter path segments
        ''' come last, in that order, after the three-character key segment.
        ''' </summary>
        Public Shared Function hf_Construction_in_Progress(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "CONSINPROG"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the LTDEBTPCTINVCAP value with the shared steps, and returns a normalized
        ''' response such as "35.2" as the Double 35.2 with no conversion to a fraction.
        ''' </summary>
        Public Shared Function hf_Long_Term_Debt_as_Percentage_of_Invested_Capital(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Const fieldCode As String = "LTDEBTPCTINVCAP"

                Dim findString = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String
                If quarter = "" Then
                    quarter = "2"
                End If
                URL = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter
                Dim res As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))
                If IsNumeric(res) Then Return CDbl(res)
                Return res
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class


End Class

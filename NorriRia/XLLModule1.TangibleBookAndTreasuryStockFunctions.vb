' Excel worksheet functions that each fetch one fundamental figure for a ticker symbol, year and
' quarter from a web service and return it to the sheet as a number or as text. Every function
' runs the same steps. It checks the symbol with ExcelHelper.CheckSymbol and then the licence. It
' builds a lookup string with ToFindString, assembles a getFundamentalValue URL from the base
' address in publicvars, and fetches the reply with getURLString. The reply passes through
' normalizeDecimalSeparator and becomes a Double if it parses. The only state the functions share
' is read: the base URL and the msg text.
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data.OleDb
Imports AddinExpress.MSO
Imports System.Web.HttpUtility
Imports EO.WebBrowser
Imports NorriRia.Win

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Worksheet function for the PRCTANGBOOKRAT value. No return type is declared, so it
        ''' returns Object. That is a Double when the service answers with a number, and otherwise a
        ''' String: "NA", msg or the service's own text. The functions below repeat these steps
        ''' exactly and differ only in the fieldCode.
        ''' </summary>
        Public Shared Function hf_Price_to_Tangible_Book_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            ' CheckSymbol runs before the Try, so a rejected symbol gives "NA" with no licence
            ' check and no request, and anything CheckSymbol throws is not caught by the Catch
            ' below.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                ' A failed licence check returns the shared msg text instead of a value; because
                ' the check sits inside the Try, an exception from it ends in "NA".
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' The fieldCode feeds both ToFindString and a URL path segment, so changing it
                ' changes both the lookup string and the request.
                Dim fieldCode As String = "PRCTANGBOOKRAT"
                ' ToFindString gets the upper-cased symbol and the quarter as the caller passed
                ' it, before the empty-quarter default below, so for quarter "" it sees "" while
                ' the URL later gets "2".
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' Only an explicit empty string is replaced here; an omitted argument already
                ' arrives as "1", and other text such as "Q3" or "7" goes into the path unchecked.
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Path layout is base, getFundamentalValue, Symbol, fieldCode, the last three
                ' characters of findString, year, quarter. Symbol goes in as typed, not upper-cased.
                ' Example: Symbol "msft", year "2020", quarter "" and findString ending "ABC" give
                ' ".../getFundamentalValue/msft/PRCTANGBOOKRAT/ABC/2020/2". Right returns the
                ' whole string when findString has fewer than three characters.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                ' The reply is normalized before IsNumeric and CDbl, which both parse with the
                ' current culture; every function here passes True as the second argument to
                ' getURLString.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' IsNumeric("") is False, so an empty reply comes back as an empty string rather
                ' than zero; a reply of "12.5" becomes the Double 12.5.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' Any exception inside the Try, whether from ToFindString, the request or CDbl, is
                ' swallowed and becomes the text "NA"; nothing about the exception is kept.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the PURSTINV value; the year argument goes into the path as given, with no
        ''' validation or trimming.
        ''' </summary>
        Public Shared Function hf_Purchase_of_Short_Term_Investments(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "PURSTINV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' With Symbol "ibm", year "2019", quarter "3" and findString ending "XYZ", the
                ' path ends "/getFundamentalValue/ibm/PURSTINV/XYZ/2019/3".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' "NA" is a plain String, so the cell shows the text NA rather than an Excel error
                ' value, and formulas that test for errors will not catch it.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the NUMDAYSCOSTGOOD value; calling it with only Symbol and year uses quarter "1"
        ''' and TTM "".
        ''' </summary>
        Public Shared Function hf_Number_of_Days_Cost_of_Goods_Sold_in_Inventory(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "NUMDAYSCOSTGOOD"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' quarter is passed ByVal, so overwriting it here changes only this call's URL,
                ' not anything the caller holds.
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' Any non-numeric reply, including error text from the service, is returned
                    ' verbatim, so a cell can show that text instead of "NA".
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the DECPREPEXP value; the optional defaults match those of every other function
        ''' in this file, so changing one alone makes them disagree.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Prepaid_Expenses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' The fieldCode is not checked here, so it must match what the service expects.
                Dim fieldCode As String = "DECPREPEXP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' CDbl follows an IsNumeric check on the same string; if it still throws, the
                    ' Catch turns that into "NA".
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the RNDEXPPCTREV value; no scaling is applied, so the number reaches the cell in
        ''' whatever unit the service uses.
        ''' </summary>
        Public Shared Function hf_Research_and_Development_Expense_as_Percentage_of_Revenue(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "RNDEXPPCTREV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Mixing + and & works here because every operand is a String; a non-string
                ' operand joined with + could be treated as numeric addition.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' The request or the parse failing inside the Try both end here with "NA".
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the NORMRETASS value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Normalized_Return_on_Assets(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                ' Every function checks the same licence type, Type4, so one licence state enables
                ' or blocks all of them together.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "NORMRETASS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                ' getURLString is called synchronously inside the worksheet function, so each
                ' recalculation of a cell sends one request and waits for its reply.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the TOTORDSH value; a share count arrives as a Double, so very large counts are
        ''' held with Double precision.
        ''' </summary>
        Public Shared Function hf_Total_Ordinary_Shares(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "TOTORDSH"
                ' ToUpper uses the current culture; findString gets the upper-case symbol while
                ' the URL keeps the casing the user typed.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' A numeric reply is always returned as Double, even when the text is a whole
                    ' number such as "1500".
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the BEPSDISOP value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Discontinued_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "BEPSDISOP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' With quarter "", ToFindString is built from "" and the URL ends "/2"; with
                ' quarter "4", both get "4".
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' A negative reply such as "-0.35" passes IsNumeric and becomes the Double
                    ' -0.35.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the POSTTAXPROFIND value; an indicator is returned as a Double when its text is
        ''' numeric, and as text otherwise.
        ''' </summary>
        Public Shared Function hf_Post_Tax_Profit_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "POSTTAXPROFIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Right comes from Microsoft.VisualBasic; when findString is "", it returns "",
                ' which leaves an empty segment and a double slash in the path.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' The Catch covers everything after the symbol check, including the licence check
                ' and the URL assembly.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the CASHDISFINACT value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Cash_from_Disc_Financing_Activities(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' Only this literal separates the function from its neighbours; both the lookup
                ' string and the URL take their field code from it.
                Dim fieldCode As String = "CASHDISFINACT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' The reply is returned after normalizeDecimalSeparator, not as getURLString
                    ' gave it.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the OTHNONCURRASS value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Other_Non_Current_Assets(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "OTHNONCURRASS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' This default runs after ToFindString on purpose in every function; moving it
                ' above that call would change findString for an empty quarter and so change the
                ' path segment taken from it.
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' The exception variable is not used; the only outcome of a failure is the text
                ' "NA".
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the SALESIND value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Sales_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "SALESIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The segment taken from findString sits between fieldCode and year, so it must
                ' always be present for the service to read year and quarter in their places.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the CASHEND value; year is not converted, so "2020" and " 2020" produce
        ''' different paths.
        ''' </summary>
        Public Shared Function hf_Cash_at_End_of_Period(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "CASHEND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The base address is read from publicvars on every call, so a change to
                ' mainurlforapisetting takes effect on the next recalculation.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the ACCRECV value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Accounts_Receivable(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "ACCRECV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' Symbol, year and quarter go into the path unencoded, so a slash or space in any
                ' of them changes the path structure.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the LTDEBTEQRAT value; a ratio arrives as the service's text, normalized and
        ''' converted like any other figure.
        ''' </summary>
        Public Shared Function hf_Long_Term_Debt_to_Equity_Ratio(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "LTDEBTEQRAT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' CDbl here uses the current culture, which is why the reply is normalized
                    ' first.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the PRCSALESIND value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Price_Sales_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' msg is returned as it stands, so every unlicensed call in a workbook shows
                    ' the same text.
                    Return msg
                End If
                Dim fieldCode As String = "PRCSALESIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the TRESSTOCK value by the shared steps.
        ''' </summary>
        Public Shared Function hf_Treasury_Stock(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "TRESSTOCK"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                ' With Symbol "AAPL", year "2021", quarter "" and findString ending "QRT", the
                ' path ends "/getFundamentalValue/AAPL/TRESSTOCK/QRT/2021/2".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' A reply of "NA" from the service is returned as the same text and cannot be
                    ' told apart in the cell from a local failure.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the WRKCAPPS value. The last three characters of findString still select the path
        ''' segment after the fieldCode.
        ''' </summary>
        Public Shared Function hf_Working_Capital_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "WRKCAPPS"
                ' TTM is passed only here; the URL has no TTM segment of its own.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' A numeric reply is returned as Double, never as Integer or Decimal.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the SGAEXPPCTREV value by the shared steps.
        ''' </summary>
        Public Shared Function hf_SGandA_Expense_as_Percentage_of_Revenue(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "SGAEXPPCTREV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' Only quarter has a fallback; an empty year stays empty and leaves an empty
                ' segment in the path.
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the EXTRAINCLOSS value; a loss arrives as a negative number when the service
        ''' sends one, and is passed on without any change of sign.
        ''' </summary>
        Public Shared Function hf_Extraordinary_Income_Losses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "EXTRAINCLOSS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' Like every function here, it returns "NA" on any exception and msg on a failed
                ' licence check; no other value is produced locally.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the CASHFLOW value. TTM affects only ToFindString and so reaches the URL only
        ''' through the last three characters of findString.
        ''' </summary>
        Public Shared Function hf_Cash_Flow(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "CASHFLOW"
                ' Two calls with the same symbol, quarter and year but different TTM produce
                ' different URLs only when their findStrings differ in the last three characters.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' This Catch makes the function return "NA" rather than let an exception reach the
                ' caller.
                Return "NA"
            End Try
        End Function

    End Class
End Class

Imports System
Imports System.Windows.Forms
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.VisualBasic
Imports AddinExpress.RTD
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Utilities
Imports System.Web.HttpUtility
Imports System.Drawing
Imports DevExpress.XtraCharts
Imports NorriRia.Forms

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer
#Region "Hot Fudamental Functions"
        ''' <summary>
        ''' Fetches item NETINCCMN for Symbol, year and quarter from the data service. Returns a
        ''' Double when the reply parses as a number, the reply text otherwise, and "NA" for a
        ''' rejected ticker or any exception. Every other function in this region follows the same
        ''' steps and differs only in the item code.
        ''' </summary>
        Shared Function hf_Net_Income_Common_Stock(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' This check runs outside the Try. A rejected ticker therefore costs no subscription
            ' check and no request, and an exception thrown here reaches Excel instead of becoming
            ' "NA".
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            ' Every step from the subscription check to the reply conversion sits inside this Try.
            ' Each of them either yields a value or ends in the Catch below, so none lets an
            ' exception reach the worksheet.
            Try
                ' This is checked before any query or URL is built, so a failed subscription check
                ' never produces a request to the data service.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' msg goes back unchanged, so an unlicensed call shows that text and not "NA".
                    ' A user can therefore tell a subscription problem from a data failure. This
                    ' Return happens inside the Try, so the Catch does not touch it.
                    Return msg
                End If

                ' The item code goes both into the query expression and into the URL path, so the
                ' two always name the same item.
                Dim fItem As String = "NETINCCMN"
                ' This is built from the quarter exactly as the caller passed it, before the
                ' empty-quarter default below is applied, and from the upper-cased ticker. Only
                ' its last three characters are used.
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                ' TTM never appears in the URL itself. It can change the request only through the
                ' three characters that ToFindString puts at the end of the query expression.
                Dim URL As String = ""
                ' Only an explicitly empty quarter becomes "2". An omitted quarter keeps its
                ' default "1". Because this runs after ToFindString, the query expression still
                ' saw the empty value, while the URL gets "2".
                If quarter = "" Then quarter = "2"
                ' The path is base, method name, ticker as passed (not upper-cased), item code,
                ' last three characters of the query expression, year, quarter. Example: Symbol
                ' "abc", quarter "3", query expression ending in "xyz" gives
                ' getFundamentalValue/abc/NETINCCMN/xyz/<year>/3. Right returns the whole string
                ' when it is shorter than three characters.
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                ' getURLString makes the request and its text passes straight to
                ' normalizeDecimalSeparator. A failure in either step, including a failed request,
                ' lands in the Catch below. Nothing in this function keeps the reply, so each call
                ' of the function reaches getURLString again.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

                ' The reply's "." is first swapped for the culture's decimal separator, so one reply
                ' parses the same on machines with other decimal separators. A numeric reply
                ' goes back as Double so Excel can calculate with it. An empty reply is not
                ' numeric and comes back as empty text.
                If IsNumeric(replyText) Then
                    ' CDbl converts with the same current culture that IsNumeric tested against,
                    ' so a reply that passed the test is read with the culture's decimal point.
                    ' Should the conversion still throw, the Catch returns "NA".
                    Return CDbl(replyText)
                Else
                    ' Any reply text that IsNumeric rejects is passed through unchanged. The
                    ' function therefore returns either a Double or a String, and a dependent
                    ' formula can receive text here.
                    Return replyText
                End If

            Catch ex As Exception
                ' Any failure, from the subscription check through the request, collapses to the
                ' same "NA" a rejected ticker gets, so the cell does not show which step failed.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NETINCCMNUSD.
        ''' </summary>
        Shared Function hf_Net_Income_Common_Stock_USD(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Only this item code differs from hf_Net_Income_Common_Stock. Example: Symbol
                ' "abc" with the quarter omitted gives getFundamentalValue/abc/NETINCCMNUSD/<last
                ' three>/<year>/1, because an omitted quarter keeps its default.
                Dim fItem As String = "NETINCCMNUSD"
                ' If a Nothing Symbol got past CheckSymbol, ToUpper would throw here. The Catch
                ' would then return "NA" before any URL is built.
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NETINCDIS.
        ''' </summary>
        Shared Function hf_Net_Income_from_Discontinued_Operations(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' Returning here happens before ToFindString or getURLString run. An
                    ' unlicensed workbook that recalculates many of these cells therefore issues
                    ' no requests for them.
                    Return msg
                End If

                ' Nothing here checks year before it goes into the URL. Example: year "" leaves an
                ' empty segment, so with the quarter omitted the path ends .../NETINCDIS/<last
                ' three>//1.
                Dim fItem As String = "NETINCDIS"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item EPS.
        ''' </summary>
        Shared Function hf_Earnings_per_Basic_Share(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' This is the shortest item code in the region. Its length has no effect on the
                ' three-character slice, which is taken from the query expression and not from
                ' this code.
                Dim fItem As String = "EPS"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

                If IsNumeric(replyText) Then
                    ' Example: after the separator swap, a reply of "-0.42" passes IsNumeric and
                    ' comes back as the Double -0.42, so negative values reach the cell as
                    ' numbers.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps as hf_Net_Income_Common_Stock; requests item EPSUSD.
        ''' </summary>
        Shared Function hf_Earnings_per_Basic_Share_USD(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim fItem As String = "EPSUSD"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                ' quarter is not range-checked. A value such as "5" or "Q4" goes into the last
                ' path segment exactly as typed, and only the empty string is replaced. The change
                ' affects just this call's copy of quarter, since the parameter is passed by
                ' value.
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item EPSDIL.
        ''' </summary>
        Shared Function hf_Earnings_per_Diluted_Share(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "3" gives
                ' getFundamentalValue/abc/EPSDIL/<last three>/<year>/3.
                Dim fItem As String = "EPSDIL"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                ' mainurlforapisetting is joined with no separator added. It must already end with
                ' the character that separates it from "getFundamentalValue/" for the path to come
                ' out as in the example above.
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item SHARESWA.
        ''' </summary>
        Shared Function hf_Weighted_Average_Shares(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' An unlicensed call returns msg, a string. Success returns a Double and
                    ' failure returns "NA", so a column of these formulas can mix numbers and
                    ' text.
                    Return msg
                End If

                ' Each of the 21 functions in this region keeps its own copy of these steps:
                ' symbol check, subscription check, query expression, URL, reply conversion. A
                ' change to that order or to any step must be repeated in every one of them.
                Dim fItem As String = "SHARESWA"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item SHARESWADIL.
        ''' </summary>
        Shared Function hf_Weighted_Average_Shares_Diluted(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "" gives
                ' getFundamentalValue/abc/SHARESWADIL/<last three>/<year>/2.
                Dim fItem As String = "SHARESWADIL"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

                If IsNumeric(replyText) Then
                    ' Example: a reply of "0" converts to the Double 0, which the cell shows as a
                    ' number. An empty reply stays empty text instead.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps as hf_Net_Income_Common_Stock; requests item DPS.
        ''' </summary>
        Shared Function hf_Dividends_per_Basic_Common_Share(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: quarter "1" passed explicitly and quarter omitted give the same path,
                ' getFundamentalValue/<Symbol>/DPS/<last three>/<year>/1. ToFindString also
                ' receives the same quarter in both cases.
                Dim fItem As String = "DPS"
                ' TTM reaches only this call. Its default "" is forwarded unchanged when the
                ' caller leaves it out.
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFO.
        ''' </summary>
        Shared Function hf_Net_Cash_Flow_from_Operations(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "4" gives getFundamentalValue/abc/NCFO/<last
                ' three>/<year>/4.
                Dim fItem As String = "NCFO"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                ' getURLString receives the URL string exactly as built above. The same Symbol,
                ' year, quarter and TTM always produce the same URL here, because no other input
                ' goes into it.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item DEPAMOR.
        ''' </summary>
        Shared Function hf_Depreciation_Amortization_and_Accretion(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' Every function in this region checks the same subscription type. Access to
                    ' one item therefore implies access to all of them.
                    Return msg
                End If

                ' Example: Symbol "XyZ" keeps its case in the path,
                ' getFundamentalValue/XyZ/DEPAMOR/<last three>/<year>/<quarter>, while
                ' ToFindString receives "XYZ".
                Dim fItem As String = "DEPAMOR"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFI.
        ''' </summary>
        Shared Function hf_Net_Cash_Flow_from_Investing(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: quarter "2" passed explicitly and quarter "" both end the path in /2,
                ' as in getFundamentalValue/abc/NCFI/<last three>/<year>/2. ToFindString saw "2"
                ' in one case and "" in the other, though, so the three-character segment may
                ' differ between the two.
                Dim fItem As String = "NCFI"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item CAPEX.
        ''' </summary>
        Shared Function hf_Capital_Expenditure(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' The symbol check comes first, so a rejected ticker returns "NA" without reaching the
            ' subscription check. An unlicensed user with a rejected ticker sees "NA", not msg.
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "1" gives getFundamentalValue/abc/CAPEX/<last
                ' three>/<year>/1.
                Dim fItem As String = "CAPEX"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFF.
        ''' </summary>
        Shared Function hf_Net_Cash_Flow_from_Financing(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "2" gives getFundamentalValue/abc/NCFF/<last
                ' three>/<year>/2.
                Dim fItem As String = "NCFF"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

                If IsNumeric(replyText) Then
                    ' Only this branch gives Excel a number. "NA", msg and non-numeric reply text
                    ' all arrive as strings.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFDEBT.
        ''' </summary>
        Shared Function hf_Issuance_Repayment_of_Debt_Securities(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "3" gives
                ' getFundamentalValue/abc/NCFDEBT/<last three>/<year>/3.
                Dim fItem As String = "NCFDEBT"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                ' The segment order (ticker, item, slice, year, quarter) is the same in all 21
                ' functions. Changing it in one function alone would give that item a URL shaped
                ' unlike the others.
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFCOMMON.
        ''' </summary>
        Shared Function hf_Issuance_Purchase_of_Equity_Shares(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "4" gives
                ' getFundamentalValue/abc/NCFCOMMON/<last three>/<year>/4.
                Dim fItem As String = "NCFCOMMON"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFDIV.
        ''' </summary>
        Shared Function hf_Payment_of_Dividends_and_Other_Cash_Distributions(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with the quarter omitted gives
                ' getFundamentalValue/abc/NCFDIV/<last three>/<year>/1.
                Dim fItem As String = "NCFDIV"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCFX.
        ''' </summary>
        Shared Function hf_Effect_of_Exchange_Rate_Changes_on_Cash(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "" gives getFundamentalValue/abc/NCFX/<last
                ' three>/<year>/2.
                Dim fItem As String = "NCFX"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item NCF.
        ''' </summary>
        Shared Function hf_Net_Cash_Flow_Change_in_Cash_and_Cash_Equivalents(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' NCF is also the start of NCFO, NCFI, NCFF and the other cash-flow codes. Each
                ' function sends its whole code as its own segment, so this path ends
                ' .../NCF/<last three>/<year>/<quarter> and never equals another item's path.
                Dim fItem As String = "NCF"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item ASSETS.
        ''' </summary>
        Shared Function hf_Total_Assets(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Example: Symbol "abc" with quarter "3" gives
                ' getFundamentalValue/abc/ASSETS/<last three>/<year>/3.
                Dim fItem As String = "ASSETS"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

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
        ''' Same steps as hf_Net_Income_Common_Stock; requests item ASSETSC.
        ''' </summary>
        Shared Function hf_Current_Assets(ByVal Symbol As String, ByVal year As String, Optional quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' ASSETSC extends ASSETS by one letter. Because each code is a whole path segment,
                ' hf_Total_Assets and this function never request the same item.
                Dim fItem As String = "ASSETSC"
                Dim queryExpression = ToFindString(fItem, Symbol.ToUpper(), quarter, TTM)

                Dim URL As String = ""
                If quarter = "" Then quarter = "2"
                URL = mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fItem & "/" & Right(queryExpression, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(URL, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


#End Region
    End Class
End Class

' Fetches one fundamental data value per call from a web service for a stock symbol, year and
' quarter, with one shared function per field code and every function built the same way. A call
' first validates the symbol with ExcelHelper.CheckSymbol, then checks the Type4 subscription
' through Licensing, builds a lookup key with ToFindString, and joins
' publicvars.mainurlforapisetting with a getFundamentalValue path. It fetches that path with
' getURLString, normalizes the reply and returns it as a Double when numeric or as text otherwise.
' The functions read publicvars.mainurlforapisetting and msg but assign no shared state
' themselves, so they need no particular call order.
Imports NorriRia.XlAddinHelper
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Looks up the field code "TAXLIABILITIES" for a symbol and period. The function has no As
        ''' clause, so it returns Object, which lets it hand back a Double, the license message, the
        ''' reply text or "NA". Quarter defaults to "1" when omitted and TTM to an empty string.
        ''' Quarter reaches the request both through ToFindString and directly, while TTM reaches it
        ''' only through ToFindString.
        ''' </summary>
        Shared Function hf_Tax_Liabilities(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            ' The symbol check sits before the Try, so an exception raised inside CheckSymbol is
            ' not turned into "NA" here. A failed check returns "NA" before any license check or
            ' network call.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                ' Runs inside the Try and after the symbol check, so an invalid symbol yields "NA"
                ' whether or not the license is valid. On an invalid Type4 license the shared msg
                ' value becomes the result and no request is made.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "TAXLIABILITIES"
                ' Built from the upper-cased symbol and from quarter before the empty-quarter
                ' default below is applied. An empty quarter therefore reaches ToFindString as ""
                ' while the path gets "2". TTM is used nowhere else in the function, so it can
                ' change the request only through findString.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                ' Only an explicitly empty quarter becomes "2", because an omitted argument
                ' already holds the optional default "1". Example: quarter "" gives a path ending
                ' in /2, an omitted quarter gives /1, and any other text such as "4" or "Q3" is
                ' passed on unchanged.
                If quarter = "" Then
                    quarter = "2"
                End If
                ' The base setting is concatenated directly, so it must end with "/". Only the
                ' last three characters of findString are used, and a shorter findString is used whole.
                ' Year is passed through unchecked. Example: Symbol "abc", year "2020" and quarter
                ' "" give .../getFundamentalValue/abc/TAXLIABILITIES/<last 3 of findString>/2020/2.
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' The reply's "." is first swapped for the culture's decimal separator, so IsNumeric
                ' and CDbl read it the same in every locale. Under en-US, "1,234.5" becomes 1234.5. Returning a
                ' Double lets Excel treat the cell as a number.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                ' A reply that IsNumeric rejects, such as an empty string or a message text from
                ' the service, is handed back as it is, with no further checks.
                Return replyText
            Catch ex As Exception
                ' Any exception in the license check, ToFindString, the request or the conversion
                ' ends here. The exception detail is dropped, and the caller sees only "NA", the
                ' same value a rejected symbol gives.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same lookup as hf_Tax_Liabilities with the field code "DEPSCONTOP": symbol check, Type4
        ''' license check, key from ToFindString, request, then numeric conversion. Example: ("abc",
        ''' "2021") leaves quarter at "1" and TTM at "", so the path ends in
        ''' /abc/DEPSCONTOP/&lt;key&gt;/2021/1, where &lt;key&gt; comes from findString.
        ''' </summary>
        Shared Function hf_Diluted_EPS_from_Continuing_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "DEPSCONTOP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "INVADJ" and matches hf_Tax_Liabilities step for step. The symbol is
        ''' upper-cased only for ToFindString. So ("abc", "2020", "3") builds the key from "ABC"
        ''' while the path carries "abc": getFundamentalValue/abc/INVADJ/&lt;key&gt;/2020/3.
        ''' </summary>
        Shared Function hf_Inventories_Adjustments_and_Allowances(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "INVADJ"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "NETINCCONTOP". The early exits return different kinds of value:
        ''' "NA" for a rejected symbol, msg for an invalid Type4 license, and "NA" again for any
        ''' exception. A cell showing "NA" therefore does not tell which of the two "NA" causes
        ''' applied.
        ''' </summary>
        Shared Function hf_Net_Income_from_Continuing_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "NETINCCONTOP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "INVVALMETHOD". The same numeric test applies as in the other
        ''' functions. If the service replies with words rather than digits, that text is returned
        ''' unchanged, and a reply that passes IsNumeric is still converted to a Double.
        ''' </summary>
        Shared Function hf_Inventory_Valuation_Method(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "INVVALMETHOD"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "EBT". Passing TTM changes only the argument given to ToFindString.
        ''' Two calls that differ only in TTM therefore send different requests only where
        ''' ToFindString makes their findString values differ.
        ''' </summary>
        Shared Function hf_Pre_Tax_Income_EBT(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "EBT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "PREFSH". Example with an empty quarter: ("abc", "2019", "") calls
        ''' ToFindString("PREFSH", "ABC", "", ""), then quarter becomes "2", so the path is
        ''' getFundamentalValue/abc/PREFSH/&lt;key&gt;/2019/2.
        ''' </summary>
        Shared Function hf_Preferred_Shares(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "PREFSH"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "DOMSALES". A quarter argument of "1" and an omitted quarter give
        ''' identical requests, because the optional default is the same text and neither is empty.
        ''' </summary>
        Shared Function hf_Domestic_Sales(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "DOMSALES"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "GROSSFIXASS". Each call makes its own request through getURLString,
        ''' and nothing in this function keeps the result. Evaluating many cells with this field
        ''' code therefore calls getURLString once per cell.
        ''' </summary>
        Shared Function hf_Gross_Fixed_Assets_Plant_Property_and_Equipment(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "GROSSFIXASS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "FINGOODS". IsLicenseNotValid is called on every evaluation and
        ''' inside the Try, so an exception it throws yields "NA" rather than msg.
        ''' </summary>
        Shared Function hf_Finished_Goods(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "FINGOODS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Mirrors hf_Diluted_EPS_from_Continuing_Operations with the field code "BEPSCONTOP"; the
        ''' two differ only in that literal. Example: ("abc", "2022", "4", "x") passes "4" and "x"
        ''' to ToFindString and ends the path with /2022/4.
        ''' </summary>
        Shared Function hf_Basic_EPS_from_Continuing_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "BEPSCONTOP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "GROSSPROF". The literal is both placed in the path as written and
        ''' given to ToFindString, so changing it changes the path segment and the key together.
        ''' </summary>
        Shared Function hf_Gross_Profit_Margin_Profit_Margin_after_CGS(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "GROSSPROF"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same lookup with the field code "REVPERCOMMEQ". The symbol and year are placed in the
        ''' path as given.
        ''' </summary>
        Shared Function hf_Revenue_per_Dollar_Common_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            ' As in the other functions, a rejected symbol returns "NA" here before the license is
            ' checked or the field code is used.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "REVPERCOMMEQ"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "BNORMNETINCPS". Quarter is compared only with the empty string, so
        ''' whitespace such as " " is not treated as empty and is sent in the path as it is.
        ''' </summary>
        Shared Function hf_Basic_Normalized_Net_Income_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "BNORMNETINCPS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "LTDEBT". Example with quarter and TTM omitted: ("abc", "2018")
        ''' calls ToFindString("LTDEBT", "ABC", "1", ""), and the path ends in
        ''' /abc/LTDEBT/&lt;key&gt;/2018/1.
        ''' </summary>
        Shared Function hf_Long_Term_Debt(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "LTDEBT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "OPGAIN". Symbol.ToUpper is called inside the Try, so it runs only
        ''' after CheckSymbol has accepted the symbol.
        ''' </summary>
        Shared Function hf_Operating_Gains_Losses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "OPGAIN"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "PURCHASEDBITS". The function name plays no part in the request;
        ''' only this literal, together with the arguments, selects what the service is asked for.
        ''' </summary>
        Shared Function hf_Purchased_Components(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "PURCHASEDBITS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "EXTRAAGAIN". With year "" the path gets an empty segment, as in
        ''' getFundamentalValue/abc/EXTRAAGAIN/&lt;key&gt;//1, because nothing in the function tests
        ''' year before building requestUrl.
        ''' </summary>
        Shared Function hf_Extraordinary_Gains_Losses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "EXTRAAGAIN"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "OTHRECV". Quarter is the only argument the function reassigns;
        ''' Symbol, year and TTM are only read.
        ''' </summary>
        Shared Function hf_Other_Receivable(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "OTHRECV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "NETCASHDISOP". getURLString gets the same second argument True here
        ''' as in every other function, so only the path differs between fields.
        ''' </summary>
        Shared Function hf_Net_Cash_from_Discontinued_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "NETCASHDISOP"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                ' Only the reply text passes through normalizeDecimalSeparator; requestUrl is sent
                ' exactly as it was concatenated.
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Uses the field code "TOTLIAEQ". It returns msg, "NA", a Double or the reply text under
        ''' the same conditions as every other function here, so a worksheet can test results the
        ''' same way for each field.
        ''' </summary>
        Shared Function hf_Total_Liabilities_and_Stock_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "TOTLIAEQ"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then
                    quarter = "2"
                End If
                requestUrl = (publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter)
                ' The fetched text, not requestUrl, is what IsNumeric and CDbl see below; the year
                ' and quarter in the path are never converted.
                Dim replyText = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                End If
                Return replyText
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class

End Class

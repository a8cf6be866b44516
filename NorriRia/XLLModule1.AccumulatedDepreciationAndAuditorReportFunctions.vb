' Defines Excel worksheet functions as shared members of a nested container class inside an XLL
' add-in module. Each one fetches a single fundamental figure for a ticker, year and quarter from
' a web service. Every function follows the same path. It checks the symbol, then checks the Type4
' licence, then builds a key with ToFindString. It joins the base address from
' publicvars.mainurlforapisetting with a getFundamentalValue path, fetches the reply through
' getURLString and returns a Double when the normalized reply is numeric and the text otherwise.
' The functions share no state beyond reading that base setting and msg, so they can be called in
' any order.
Imports QuoteMedia.Streamer.Client
Imports NorriRia.CustomParsing.XLS
Imports System.Runtime.InteropServices
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        '~~> Start of Code used to create HyperFeeds UDFs


        Public Shared Function hf_Accumulated_Depreciation_and_Depletion(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol test runs before the Try. A symbol that fails it gives "NA" with no
            ' licence check and no request, and an exception thrown by CheckSymbol itself is not
            ' caught by this function.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Accumulated_Depreciation_and_Depletion = "NA"
                Exit Function
            End If
            ' The Try covers every step from the licence check to the numeric conversion. An
            ' exception in any of them, including a failed request, lands in the Catch below and
            ' the cell shows "NA".
            Try
                ' The licence test comes after the symbol test. An unlicensed user therefore still
                ' gets "NA" for a rejected symbol and sees msg only for a symbol that passes.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Accumulated_Depreciation_and_Depletion = msg
                    Exit Function
                End If
                ' fieldCode is used twice: once as an argument to ToFindString and once verbatim
                ' as a segment of the request path.
                Dim fieldCode As String = "ACCDEP"
                ' Only the upper-cased symbol goes to ToFindString, while the original Symbol is
                ' reused for the path. If Symbol reached this point as Nothing, ToUpper would
                ' throw and the Catch would return "NA".
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An omitted quarter argument arrives as "1", but a quarter passed as an empty
                ' string becomes "2". That default reaches only the request path; findString was
                ' already built from the empty value.
                If quarter = "" Then quarter = "2"
                ' Symbol goes into the path as typed, not upper-cased, and year is inserted
                ' unchecked, so a blank year leaves an empty path segment. Right keeps the last
                ' three characters of findString, or the whole string when it is shorter. TTM
                ' reaches the request only through those characters. For Symbol "msft", year
                ' "2020" and a blank quarter, the path is "getFundamentalValue/msft/ACCDEP/", then
                ' those three characters, then "/2020/2".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                ' The reply passes through normalizeDecimalSeparator before any test. IsNumeric
                ' and CDbl therefore see that function's output, not the raw text the service
                ' sent.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' IsNumeric and CDbl both read text under the current culture. Under a culture
                ' whose decimal mark is ".", a normalized reply of "1234.5" takes this branch and
                ' yields the Double 1234.5.
                If IsNumeric(replyText) Then
                    hf_Accumulated_Depreciation_and_Depletion = CDbl(replyText)
                    Exit Function
                End If
                ' Any text that fails the numeric test goes back to the cell unchanged. An empty
                ' reply fails IsNumeric, so the cell receives an empty string.
                hf_Accumulated_Depreciation_and_Depletion = replyText

            Catch ex As Exception
                ' Every exception inside the Try produces the same "NA" as a rejected symbol, so
                ' the cell cannot show which of the two cases happened.
                hf_Accumulated_Depreciation_and_Depletion = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "REVPERCASH". The fieldCode string
        ''' alone selects which figure the service returns.
        ''' </summary>
        Public Shared Function hf_Revenue_per_Dollar_Cash(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' As in each function here, a rejected symbol returns the string "NA" rather than an
            ' Excel error value, so dependent formulas receive text.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Revenue_per_Dollar_Cash = "NA"
                Exit Function
            End If
            Try
                ' The licence check passes the same Type4 value used throughout this class, so
                ' changing the required licence for one figure means editing only this argument.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Revenue_per_Dollar_Cash = msg
                    Exit Function
                End If
                Dim fieldCode As String = "REVPERCASH"
                ' The key is computed from quarter and TTM as passed in, before the default below
                ' can change quarter.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' In Visual Basic a Nothing string compares equal to "", so a quarter that arrives
                ' as Nothing also takes the "2" default here.
                If quarter = "" Then quarter = "2"
                ' For Symbol "IBM", year "2021" and quarter omitted, the path is
                ' "getFundamentalValue/IBM/REVPERCASH/", then the last three characters of
                ' findString, then "/2021/1". The path is appended to the base setting with no
                ' separator inserted between them.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' CDbl yields a Double that is boxed into the Object result, so the cell
                    ' receives a number rather than the reply text.
                    hf_Revenue_per_Dollar_Cash = CDbl(replyText)
                    Exit Function
                End If
                hf_Revenue_per_Dollar_Cash = replyText

            Catch ex As Exception
                ' A failure anywhere after the symbol check, from building the key to converting
                ' the reply, ends here as "NA".
                hf_Revenue_per_Dollar_Cash = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "RETEQIND". A blank quarter becomes "2"
        ''' in the path only after findString is built.
        ''' </summary>
        Public Shared Function hf_Return_Equity_Indicator(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol check is the only validation done before the Try. year, quarter and TTM
            ' are never checked at all.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Return_Equity_Indicator = "NA"
                Exit Function
            End If
            Try
                ' msg is not declared in this method. The text shown is whatever msg holds at call
                ' time, and each function in this class returns that same value when the Type4
                ' check fails.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Return_Equity_Indicator = msg
                    Exit Function
                End If
                ' Changing this code string is all that is needed to point the function at a
                ' different service field. The key and the path both follow it.
                Dim fieldCode As String = "RETEQIND"
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' After this line quarter is always non-empty, so the path never ends in a bare
                ' "/".
                If quarter = "" Then quarter = "2"
                ' For quarter "3" and year "2018" the path ends "/2018/3". quarter is not
                ' range-checked, so a value such as "7" or "Q3" is sent exactly as given.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' The Exit Function that follows is what keeps the Double. Without it, the
                ' assignment after this If would replace the number with the reply text.
                If IsNumeric(replyText) Then
                    hf_Return_Equity_Indicator = CDbl(replyText)
                    Exit Function
                End If
                hf_Return_Equity_Indicator = replyText

            Catch ex As Exception
                ' The Catch returns "NA" rather than rethrowing, so the function never passes an
                ' exception back to Excel from inside the Try.
                hf_Return_Equity_Indicator = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "BEPSCUMEFF". A numeric reply is
        ''' returned as a Double; anything else is returned as text.
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol returns before the Try and before any network work, which keeps
            ' invalid input cheap.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg = "NA"
                Exit Function
            End If
            Try
                ' An exception raised by IsLicenseNotValid is caught below and shown as "NA", not
                ' as msg.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg = msg
                    Exit Function
                End If
                Dim fieldCode As String = "BEPSCUMEFF"
                ' findString reaches the request only through its last three characters. The rest
                ' of the key built by ToFindString never reaches the service.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' When quarter is "", the key was built from "", so the three characters taken
                ' from it may differ from those a call with quarter "2" would produce, even though
                ' both calls send "2" in the path.
                If quarter = "" Then quarter = "2"
                ' Segments are joined with "+" on String values. An empty year therefore leaves
                ' two slashes side by side, as in "/2/" at the tail for an empty year and quarter
                ' "2".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg = CDbl(replyText)
                    Exit Function
                End If
                ' A reply that mixes a number with words, such as "12.5 USD", fails IsNumeric and
                ' is returned whole as text.
                hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg = replyText

            Catch ex As Exception
                ' The Catch returns "NA" for any exception type, so a network failure and a
                ' conversion failure look identical in the cell.
                hf_Basic_EPS_from_Cumulative_Effect_of_Accounting_chg = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "AUDREP". A non-numeric reply is
        ''' returned as text rather than "NA", so the cell shows whatever the service sends.
        ''' </summary>
        Public Shared Function hf_Auditors_Report_Aud_Name_and_Aud_Op(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A blank or rejected symbol returns "NA" immediately, before the licence is
            ' consulted.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Auditors_Report_Aud_Name_and_Aud_Op = "NA"
                Exit Function
            End If
            Try
                ' The licence is checked on every call. Nothing here remembers an earlier
                ' successful check.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Auditors_Report_Aud_Name_and_Aud_Op = msg
                    Exit Function
                End If
                ' fieldCode is put into the path without any encoding. Every code in this class is
                ' plain upper-case letters, so none of them needs escaping.
                Dim fieldCode As String = "AUDREP"
                ' The key takes the upper-cased symbol, so "aapl" and "AAPL" produce the same key
                ' but different paths.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For "aapl", "2017" and quarter "4", the path is
                ' "getFundamentalValue/aapl/AUDREP/", the last three characters of findString,
                ' then "/2017/4".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' An all-digit reply is turned into a Double by this test and loses any leading
                ' zeros. For example, "007" comes back as 7.
                If IsNumeric(replyText) Then
                    hf_Auditors_Report_Aud_Name_and_Aud_Op = CDbl(replyText)
                    Exit Function
                End If
                ' A name or opinion text fails IsNumeric and reaches the cell exactly as
                ' normalizeDecimalSeparator returned it.
                hf_Auditors_Report_Aud_Name_and_Aud_Op = replyText

            Catch ex As Exception
                hf_Auditors_Report_Aud_Name_and_Aud_Op = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "PRCCASHFLOW". Only the fieldCode
        ''' string distinguishes this request from the others.
        ''' </summary>
        Public Shared Function hf_Price_Cash_Flow_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol is checked as passed, before upper-casing. Whatever CheckSymbol accepts
            ' is then used both raw and upper-cased.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Price_Cash_Flow_Ratio = "NA"
                Exit Function
            End If
            Try
                ' The licence check sits inside the Try, so an exception from it gives "NA" rather
                ' than msg.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Price_Cash_Flow_Ratio = msg
                    Exit Function
                End If
                ' The code string is the only field-specific value in this function. Every other
                ' step matches its neighbours in this class.
                Dim fieldCode As String = "PRCCASHFLOW"
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An omitted quarter keeps its default "1", so this line changes nothing in that
                ' case. Only "" or Nothing is turned into "2".
                If quarter = "" Then quarter = "2"
                ' TTM is not written into the path directly. Its only route to the service is
                ' through the three characters taken from findString.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A negative reply such as "-3.2" passes IsNumeric and is returned as the Double
                ' -3.2.
                If IsNumeric(replyText) Then
                    hf_Price_Cash_Flow_Ratio = CDbl(replyText)
                    Exit Function
                End If
                hf_Price_Cash_Flow_Ratio = replyText

            Catch ex As Exception
                ' Returning "NA" here keeps the cell's value a string instead of surfacing the
                ' exception.
                hf_Price_Cash_Flow_Ratio = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "NETCHANGEINCASH". Invalid symbols and
        ''' any exception inside the Try both give "NA".
        ''' </summary>
        Public Shared Function hf_Net_Change_in_Cash_and_Cash_Equivalents(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The check needs only Symbol. A bad year or quarter is not caught here and goes
            ' straight into the request.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Net_Change_in_Cash_and_Cash_Equivalents = "NA"
                Exit Function
            End If
            Try
                ' Type4 is the licence tier required by this figure, as by every other function in
                ' this class.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Net_Change_in_Cash_and_Cash_Equivalents = msg
                    Exit Function
                End If
                ' This code is sent as typed. The service, not this method, decides what value it
                ' maps to.
                Dim fieldCode As String = "NETCHANGEINCASH"
                ' ToFindString receives the caller's quarter, so an explicit "" reaches it
                ' unchanged.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For year "2020" and an explicit empty quarter, the path ends "/2020/2". With
                ' quarter omitted it ends "/2020/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                ' This method keeps no earlier reply. Each call goes through getURLString again.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply in scientific notation such as "1.5E+06" passes IsNumeric, and CDbl
                ' turns it into 1500000.
                If IsNumeric(replyText) Then
                    hf_Net_Change_in_Cash_and_Cash_Equivalents = CDbl(replyText)
                    Exit Function
                End If
                ' Because the result is typed Object, the same cell can receive a Double on one
                ' call and text on another.
                hf_Net_Change_in_Cash_and_Cash_Equivalents = replyText

            Catch ex As Exception
                ' Any exception from the fetch or the conversion ends here as "NA".
                hf_Net_Change_in_Cash_and_Cash_Equivalents = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "YTDREV". The quarter default of "2"
        ''' applies only when an empty string is passed explicitly.
        ''' </summary>
        Public Shared Function hf_Revenues_Year_to_Date(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol gives "NA" whatever the other arguments hold.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Revenues_Year_to_Date = "NA"
                Exit Function
            End If
            Try
                ' An unlicensed caller gets msg only after passing the symbol check, never before
                ' it.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Revenues_Year_to_Date = msg
                    Exit Function
                End If
                ' The code goes into both the key and the path, so the two always name the same
                ' field.
                Dim fieldCode As String = "YTDREV"
                ' The key uses the upper-cased symbol while the path keeps the caller's casing.
                ' "msft" and "MSFT" therefore give the same key but different paths.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' With quarter "" the request asks for quarter "2", not the "1" that an omitted
                ' argument would send.
                If quarter = "" Then quarter = "2"
                ' For "MSFT", "2019" and quarter "1", the path is
                ' "getFundamentalValue/MSFT/YTDREV/", the last three characters of findString,
                ' then "/2019/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A numeric reply is returned as a Double. Its size does not change the branch, so
                ' a large total comes back as a number like any other.
                If IsNumeric(replyText) Then
                    hf_Revenues_Year_to_Date = CDbl(replyText)
                    Exit Function
                End If
                ' A non-numeric status text from the service is shown in the cell as it arrived.
                hf_Revenues_Year_to_Date = replyText

            Catch ex As Exception
                ' Any error inside the Try gives "NA".
                hf_Revenues_Year_to_Date = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "INTANGPCTBOOK". The figure is returned
        ''' exactly as the service computes it; no scaling is done here.
        ''' </summary>
        Public Shared Function hf_Intangibles_as_Percentage_Book_Value(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol test is done once, before any other work in this method.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Intangibles_as_Percentage_Book_Value = "NA"
                Exit Function
            End If
            Try
                ' A failed licence test exits before the key is built, so no request is made.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Intangibles_as_Percentage_Book_Value = msg
                    Exit Function
                End If
                ' The same code is sent whatever the quarter or TTM arguments hold.
                Dim fieldCode As String = "INTANGPCTBOOK"
                ' The key is computed even when it is used only for three characters of the path.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An explicit empty quarter is sent as "2", while the key keeps the empty value.
                If quarter = "" Then quarter = "2"
                ' year is joined as text, so "2015" and " 2015" produce different paths.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "45.2" comes back as 45.2, not as 0.452.
                If IsNumeric(replyText) Then
                    hf_Intangibles_as_Percentage_Book_Value = CDbl(replyText)
                    Exit Function
                End If
                ' Text replies pass through unchanged.
                hf_Intangibles_as_Percentage_Book_Value = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Intangibles_as_Percentage_Book_Value = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "PRCCASHIND". It requires the same
        ''' Type4 licence as every other function in this class.
        ''' </summary>
        Public Shared Function hf_Price_Cash_Indicator(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol never reaches the licence check or the service.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Price_Cash_Indicator = "NA"
                Exit Function
            End If
            Try
                ' The licence check repeats on every recalculation of the cell.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Price_Cash_Indicator = msg
                    Exit Function
                End If
                ' Only this code separates this request from PRCCASHFLOW.
                Dim fieldCode As String = "PRCCASHIND"
                ' findString is computed from the upper-cased symbol, the caller's quarter and
                ' TTM.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' A quarter of "0" is not treated as blank and is sent as "0".
                If quarter = "" Then quarter = "2"
                ' For "T", "2016" and quarter "2", the path ends "/2016/2" after the code and the
                ' three key characters.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "0" passes IsNumeric and returns the Double 0, which the cell shows
                ' as a number, not as text.
                If IsNumeric(replyText) Then
                    hf_Price_Cash_Indicator = CDbl(replyText)
                    Exit Function
                End If
                ' A reply that fails the numeric test is handed back as-is.
                hf_Price_Cash_Indicator = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Price_Cash_Indicator = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "ADJTOREV". Symbol goes into the path
        ''' as typed, not upper-cased.
        ''' </summary>
        Public Shared Function hf_Adjustments_to_Revenue(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol is validated before its casing matters, so CheckSymbol sees it exactly as
            ' typed.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Adjustments_to_Revenue = "NA"
                Exit Function
            End If
            Try
                ' msg is returned only when the licence test itself completes and reports an
                ' invalid licence.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Adjustments_to_Revenue = msg
                    Exit Function
                End If
                ' The code is a literal in each function, so renaming a field means editing this
                ' literal.
                Dim fieldCode As String = "ADJTOREV"
                ' Upper-casing applies only to the key argument, not to the Symbol variable reused
                ' below.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' After this line quarter is non-empty, whatever was passed.
                If quarter = "" Then quarter = "2"
                ' For "ge", "2014" and quarter "3", the path begins
                ' "getFundamentalValue/ge/ADJTOREV/" and ends "/2014/3".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply with a thousands separator may pass IsNumeric under the current culture
                ' and be read by CDbl as a single number.
                If IsNumeric(replyText) Then
                    hf_Adjustments_to_Revenue = CDbl(replyText)
                    Exit Function
                End If
                ' Non-numeric text reaches the cell unchanged.
                hf_Adjustments_to_Revenue = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Adjustments_to_Revenue = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "RNDEXPPCTREV". The fieldCode string
        ''' alone decides which figure comes back.
        ''' </summary>
        Public Shared Function hf_RandD_Expense_as_Percentage_of_Revenue(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Only Symbol is checked. year is used as given.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_RandD_Expense_as_Percentage_of_Revenue = "NA"
                Exit Function
            End If
            Try
                ' The licence test runs inside the Try, so its own failure shows as "NA".
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_RandD_Expense_as_Percentage_of_Revenue = msg
                    Exit Function
                End If
                ' The path segment and the key both come from this one string.
                Dim fieldCode As String = "RNDEXPPCTREV"
                ' The key is built before the quarter default, so it reflects exactly what the
                ' caller passed.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' The "2" default applies to "" and to Nothing alike.
                If quarter = "" Then quarter = "2"
                ' For "intc", "2022" and quarter omitted, the path ends "/2022/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A percentage reply such as "12.75" is returned as 12.75 with no rescaling.
                If IsNumeric(replyText) Then
                    hf_RandD_Expense_as_Percentage_of_Revenue = CDbl(replyText)
                    Exit Function
                End If
                ' A text reply passes straight to the cell.
                hf_RandD_Expense_as_Percentage_of_Revenue = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_RandD_Expense_as_Percentage_of_Revenue = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "OTHINV". TTM affects the request only
        ''' through the last three characters of findString.
        ''' </summary>
        Public Shared Function hf_Other_Inventories(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol ends the call before the Try.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Other_Inventories = "NA"
                Exit Function
            End If
            Try
                ' The licence check guards the request, so no network call happens without a valid
                ' Type4 licence.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Other_Inventories = msg
                    Exit Function
                End If
                ' This literal is the only difference from the neighbouring functions.
                Dim fieldCode As String = "OTHINV"
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An omitted quarter stays "1". Only a blank one becomes "2".
                If quarter = "" Then quarter = "2"
                ' For "f", "2013" and quarter "4", the path reads "getFundamentalValue/f/OTHINV/",
                ' the three key characters, then "/2013/4".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply with surrounding spaces such as " 42 " may still pass IsNumeric and
                ' becomes the Double 42.
                If IsNumeric(replyText) Then
                    hf_Other_Inventories = CDbl(replyText)
                    Exit Function
                End If
                ' A non-numeric reply reaches the cell as text.
                hf_Other_Inventories = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Other_Inventories = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "LEVRATIND". A failed licence check
        ''' returns the shared msg text instead of "NA".
        ''' </summary>
        Public Shared Function hf_Level_Rate_Indicator(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The check runs before any work that depends on the licence.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Level_Rate_Indicator = "NA"
                Exit Function
            End If
            Try
                ' When this test reports an invalid licence, no key is built and no request is
                ' sent.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Level_Rate_Indicator = msg
                    Exit Function
                End If
                ' The same code is used for every period requested.
                Dim fieldCode As String = "LEVRATIND"
                ' Changing ToFindString changes the three characters sent by every function in
                ' this class.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' A blank quarter is sent as "2" while the key still holds "".
                If quarter = "" Then quarter = "2"
                ' year goes into the path as given, so "FY20" would be sent unchanged.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' Only a reply that passes IsNumeric is converted. Every other reply is returned
                ' as text.
                If IsNumeric(replyText) Then
                    hf_Level_Rate_Indicator = CDbl(replyText)
                    Exit Function
                End If
                ' The text is returned as normalizeDecimalSeparator left it.
                hf_Level_Rate_Indicator = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Level_Rate_Indicator = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "TOTDEBTPCTASS". The figure is returned
        ''' exactly as the service sends it.
        ''' </summary>
        Public Shared Function hf_Total_Liabilities_as_a_Percentage_of_Total_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol returns "NA" before the Try.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Total_Liabilities_as_a_Percentage_of_Total_Assets = "NA"
                Exit Function
            End If
            Try
                ' The licence requirement is the same Type4 value used everywhere in this class.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Total_Liabilities_as_a_Percentage_of_Total_Assets = msg
                    Exit Function
                End If
                ' The path carries this code verbatim.
                Dim fieldCode As String = "TOTDEBTPCTASS"
                ' findString depends on the caller's quarter and TTM, not on the defaulted quarter
                ' set below.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' Only "" or Nothing is replaced. Any other quarter text is kept.
                If quarter = "" Then quarter = "2"
                ' For "xom", "2012" and quarter "1", the path ends "/2012/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "63.4" becomes the Double 63.4.
                If IsNumeric(replyText) Then
                    hf_Total_Liabilities_as_a_Percentage_of_Total_Assets = CDbl(replyText)
                    Exit Function
                End If
                ' A non-numeric reply goes to the cell as text.
                hf_Total_Liabilities_as_a_Percentage_of_Total_Assets = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Total_Liabilities_as_a_Percentage_of_Total_Assets = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "FORSALES". year is inserted into the
        ''' path unchecked.
        ''' </summary>
        Public Shared Function hf_Foreign_Sales(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The check takes Symbol as typed, before it is upper-cased for the key.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Foreign_Sales = "NA"
                Exit Function
            End If
            Try
                ' msg is shown only when the symbol has passed and the licence test reports
                ' invalid.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Foreign_Sales = msg
                    Exit Function
                End If
                ' The code is joined into the path without encoding.
                Dim fieldCode As String = "FORSALES"
                ' The key uses Symbol.ToUpper, so it does not depend on how the caller typed the
                ' ticker.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An explicit "" quarter is sent as "2".
                If quarter = "" Then quarter = "2"
                ' For "ko", "2011" and quarter "2", the path is
                ' "getFundamentalValue/ko/FORSALES/", the three key characters, then "/2011/2".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A numeric reply is returned as a Double. Any other reply is returned as text.
                If IsNumeric(replyText) Then
                    hf_Foreign_Sales = CDbl(replyText)
                    Exit Function
                End If
                ' A text reply reaches the cell unchanged.
                hf_Foreign_Sales = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Foreign_Sales = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "INTERESTINC". A numeric reply is
        ''' converted with CDbl under the current culture.
        ''' </summary>
        Public Shared Function hf_Interest_Income(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol returns "NA" with no request made.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Interest_Income = "NA"
                Exit Function
            End If
            Try
                ' The licence check is repeated on every call to this function.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Interest_Income = msg
                    Exit Function
                End If
                ' Only this code distinguishes this request from its neighbours.
                Dim fieldCode As String = "INTERESTINC"
                ' The key is built from the upper-cased symbol and the caller's quarter and TTM.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' After this line quarter cannot be empty.
                If quarter = "" Then quarter = "2"
                ' For "jpm", "2010" and quarter omitted, the path ends "/2010/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' The test uses the reply after normalizeDecimalSeparator, not the raw text.
                If IsNumeric(replyText) Then
                    hf_Interest_Income = CDbl(replyText)
                    Exit Function
                End If
                ' A non-numeric reply is returned as text.
                hf_Interest_Income = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Interest_Income = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "ISSUESTOCK". An exception from the
        ''' request shows as "NA".
        ''' </summary>
        Public Shared Function hf_Issuance_of_Capital_Stock(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol is checked before the licence, matching every function here.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Issuance_of_Capital_Stock = "NA"
                Exit Function
            End If
            Try
                ' An exception from the licence test is reported as "NA".
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Issuance_of_Capital_Stock = msg
                    Exit Function
                End If
                ' The code is the only field-specific value in this function.
                Dim fieldCode As String = "ISSUESTOCK"
                ' findString reaches the service only through its last three characters.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An omitted quarter remains "1".
                If quarter = "" Then quarter = "2"
                ' For "nke", "2009" and quarter "3", the path ends "/2009/3".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "-250000" passes IsNumeric and returns the Double -250000.
                If IsNumeric(replyText) Then
                    hf_Issuance_of_Capital_Stock = CDbl(replyText)
                    Exit Function
                End If
                ' A text reply reaches the cell as sent.
                hf_Issuance_of_Capital_Stock = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Issuance_of_Capital_Stock = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "DEPUNRECON". The key is built before
        ''' the blank-quarter default is applied.
        ''' </summary>
        Public Shared Function hf_Depreciation_Unreconciled(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol never reaches the Try.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Depreciation_Unreconciled = "NA"
                Exit Function
            End If
            Try
                ' A failed licence test returns msg before any key or path is built.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Depreciation_Unreconciled = msg
                    Exit Function
                End If
                ' This code appears in the path exactly as written.
                Dim fieldCode As String = "DEPUNRECON"
                ' ToFindString receives the caller's quarter, not the defaulted one.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' Nothing and "" both become "2" here.
                If quarter = "" Then quarter = "2"
                ' For "dis", "2008" and an explicit empty quarter, the path ends "/2008/2".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A numeric reply is returned as a Double.
                If IsNumeric(replyText) Then
                    hf_Depreciation_Unreconciled = CDbl(replyText)
                    Exit Function
                End If
                ' A text reply is returned unchanged.
                hf_Depreciation_Unreconciled = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Depreciation_Unreconciled = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "LTDEBTPCTDEBT". The figure is returned
        ''' exactly as the service sends it.
        ''' </summary>
        Public Shared Function hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Only Symbol is validated before the Try.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities = "NA"
                Exit Function
            End If
            Try
                ' The Type4 licence is required here too.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities = msg
                    Exit Function
                End If
                ' Only this literal separates this request from the others.
                Dim fieldCode As String = "LTDEBTPCTDEBT"
                ' The key uses the upper-cased symbol.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An explicit blank quarter is sent as "2".
                If quarter = "" Then quarter = "2"
                ' For "pg", "2007" and quarter "4", the path ends "/2007/4".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "38.9" becomes the Double 38.9.
                If IsNumeric(replyText) Then
                    hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities = CDbl(replyText)
                    Exit Function
                End If
                ' A non-numeric reply is returned as text.
                hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Long_Term_Debt_as_Percentage_of_Total_Liabilities = "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as the first function, with fieldCode "NETPROFIND". A non-numeric reply is
        ''' returned to the cell as text.
        ''' </summary>
        Public Shared Function hf_Net_Profit_Indicator(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol gives "NA" before any licence or network step.
            If Not ExcelHelper.CheckSymbol(Symbol) Then
                hf_Net_Profit_Indicator = "NA"
                Exit Function
            End If
            Try
                ' A failed licence check returns msg and sends no request.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    hf_Net_Profit_Indicator = msg
                    Exit Function
                End If
                ' This literal is the only part specific to this field.
                Dim fieldCode As String = "NETPROFIND"
                ' The key is built before the quarter default is applied.
                Dim findString = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An omitted quarter is sent as "1". An empty one is sent as "2".
                If quarter = "" Then quarter = "2"
                ' For "wmt", "2006" and quarter "1", the path reads
                ' "getFundamentalValue/wmt/NETPROFIND/", the three key characters, then "/2006/1".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' Only a reply that passes IsNumeric becomes a Double.
                If IsNumeric(replyText) Then
                    hf_Net_Profit_Indicator = CDbl(replyText)
                    Exit Function
                End If
                hf_Net_Profit_Indicator = replyText

            Catch ex As Exception
                ' Any exception gives "NA".
                hf_Net_Profit_Indicator = "NA"
            End Try

        End Function

        '~~> End of Code used to create HyperFeeds UDFs

    End Class

End Class

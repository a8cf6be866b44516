Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL




Imports System.Runtime.InteropServices
Imports System.Net.Http
Imports Newtonsoft.Json
Imports RestSharp

Imports System.Web.HttpUtility
Imports AddinExpress.MSO

Imports LogicNP.CryptoLicensing


Imports System.Windows.Forms
Imports Newtonsoft.Json.Linq
Imports System.Xml.Serialization
Imports System.Security.Cryptography

Imports QuoteMedia.Api

Imports System.Runtime.Caching


Imports NorriRia.Common
Imports System.Data.OleDb


Partial Public Class XLLModule1

    Inherits ADXXLLModule


    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Worksheet function returning one fundamental for a symbol, year and quarter. The result
        ''' is an Object because it is a Double when the service answers with a number, and
        ''' otherwise the service's own text, msg, or "NA". Every function below copies this body
        ''' and differs only in the acronym, so a change to the request or to error handling has to
        ''' be made in all of them.
        ''' </summary>
        Public Shared Function hf_Price_Free_Cash_Indicator(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' This check runs before the Try and before the license test. A rejected symbol
            ' therefore gives "NA" even to unlicensed users, and anything CheckSymbol throws is
            ' not turned into "NA" here.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            ' Return statements inside the Try leave the function normally. Only thrown exceptions
            ' reach the Catch, so a returned msg or a text reply is never replaced by "NA".
            Try

                ' All functions in this class require the Type4 subscription. The return happens
                ' before any web request, so unlicensed calls never reach the service.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' msg goes back as the cell value exactly as it stands when the call runs. It
                    ' skips the numeric test and the decimal-separator step that service replies
                    ' pass through.
                    Return msg
                End If

                ' The acronym selects the fundamental on the service. It is passed both to
                ' ToFindString and, unchanged, into the request path.
                Dim acronym As String = "PRCFREECASHIND"

                ' ToFindString gets the symbol upper-cased and the quarter exactly as passed,
                ' before the empty-quarter default below is applied. The request path uses the
                ' symbol as typed.
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                ' The empty starting value is overwritten a few lines down before anything reads
                ' it, so a request is never sent with an empty URL.
                Dim requestUrl As String = ""

                ' An omitted quarter takes the Optional default "1", but an explicitly empty one
                ' becomes "2". So a call with only symbol and year asks for quarter 1, while the
                ' same call with "" as the quarter asks for quarter 2.
                If quarter = "" Then quarter = "2"
                ' The path order is symbol, acronym, code, year, quarter. Right(findString, 3) takes the
                ' last three characters of findString; a shorter findString goes in whole, and Nothing gives an
                ' empty segment. For example, symbol "msft", year "2020" and quarter "" give a
                ' path ending in "/msft/PRCFREECASHIND/<last 3 of findString>/2020/2".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                ' Any exception from the request or from building the URL ends in the Catch below,
                ' so the cell shows "NA" rather than an Excel error.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' IsNumeric and CDbl both follow the current culture, so any text accepted here
                ' converts below. Returning a Double lets Excel use the value in formulas. An
                ' empty or non-numeric answer is returned as text unchanged.
                If IsNumeric(replyText) Then
                    ' A reply of "-12.5" passes the test and comes back as the Double -12.5. A
                    ' reply of "0" becomes the number 0, so zero values stay numeric rather than
                    ' text.
                    Return CDbl(replyText)
                Else
                    ' Text such as "N/A" or an empty string reaches the cell as text. A formula
                    ' like =A1+1 on that cell then shows #VALUE! in Excel.
                    Return replyText
                End If
            Catch ex As Exception
                ' Every failure inside the Try, including the license check itself, collapses to
                ' the same "NA" that an invalid symbol gets.
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym BEPSTOTOP; keep the bodies in
        ''' step.
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Total_Operations(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' CheckSymbol sees the symbol exactly as typed, before any upper-casing, so any rule
            ' about letter case belongs to CheckSymbol alone.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "BEPSTOTOP"

                ' Symbol.ToUpper runs inside the Try. If a Nothing symbol gets past CheckSymbol,
                ' the NullReferenceException raised here is caught and the cell shows "NA".
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' Symbol "ibm", year "2019" and quarter "4" give a path ending in
                ' "/ibm/BEPSTOTOP/<last 3 of findString>/2019/4". Because "4" is not empty, no
                ' default is applied.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym NORMNETPROF.
        ''' </summary>
        Public Shared Function hf_Normalized_Net_Profit_Margin(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Nothing is cached between calls in this function. Every recalculation of a cell that
            ' uses it repeats the symbol check, the license check and the web request.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "NORMNETPROF"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                ' quarter is passed ByVal, so replacing "" with "2" changes only this local copy.
                ' The caller's argument is left as it was.
                If quarter = "" Then quarter = "2"
                ' year goes into the path without any check. Symbol "aapl", an empty year and
                ' quarter "3" give ".../aapl/NORMNETPROF/<last 3 of findString>//3", with two
                ' slashes next to each other.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' The exception is discarded, so the cell cannot tell a network failure apart from
                ' a conversion failure. Both show "NA".
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym DECPAY.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Payables(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "DECPAY"

                ' TTM is used only here. It has no path segment of its own, so any effect it has
                ' on the request comes through the last three characters of findString.
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' quarter is not range-checked. Values such as "5" or "Q1" go into the final path
                ' segment unchanged.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' Any non-numeric body the service returns, including a message text, is shown
                    ' in the cell word for word.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym REPSTOCK.
        ''' </summary>
        Public Shared Function hf_Repurchase_of_Capital_Stock(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                ' The subscription test runs separately for every cell that calls this function on
                ' each recalculation. It comes before the network call, so a failing test costs no
                ' request.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "REPSTOCK"

                ' For symbol "ko", ToFindString receives "KO", while the request path below still
                ' carries "ko".
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' The Catch also covers a failure inside getURLString, such as a request that
                ' throws. The cell then shows "NA" instead of an Excel error value.
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym PRETAXPROF.
        ''' </summary>
        Public Shared Function hf_Pre_Tax_Profit_Margin(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' A rejected symbol returns here before the license is checked and before any request,
            ' which makes this the cheapest way out of the function.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "PRETAXPROF"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' With year "2021" and quarter left out, quarter keeps its Optional value "1", and
                ' the path ends in "/PRETAXPROF/<last 3 of findString>/2021/1".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A ratio reply such as "0.175" comes back as the Double 0.175, which the
                    ' worksheet can format as a percentage.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym OTHFIXASS.
        ''' </summary>
        Public Shared Function hf_Other_Fixed_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' Unlicensed calls leave before the acronym, findString or URL is built. For
                    ' such calls, only the symbol check above and this msg affect the result.
                    Return msg
                End If

                Dim acronym As String = "OTHFIXASS"

                ' Only the last three characters of findString are used. A change to the length or
                ' ending of what ToFindString returns changes the path of every function in this
                ' class.
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' A reply that fails IsNumeric is not trimmed or changed further, so stray
                    ' spaces or line breaks from the service reach the cell.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym DEPSOTHERGAINS.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_from_Other_Gains_Losses(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Identical to the other functions apart from the acronym. Keep argument order and
            ' defaults the same, so worksheet formulas can call each function the same way.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The acronym is put into the path unchanged. None of the path segments are
                ' URL-encoded here, so a symbol containing a space or slash reaches getURLString
                ' as typed unless CheckSymbol rejects it.
                Dim acronym As String = "DEPSOTHERGAINS"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' Only text that IsNumeric accepts after normalizeDecimalSeparator is converted,
                ' so CDbl here does not raise for the replies that reach it.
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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym DECOTHCURRASS.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Other_Current_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            ' The license check, findString, the URL build, the request and the conversion all run
            ' under this single Try. None of them has its own error handling.
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "DECOTHCURRASS"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                ' Only an exactly empty quarter is replaced. A single space is not empty, so it
                ' stays a space in the final path segment.
                If quarter = "" Then quarter = "2"
                ' Symbol "xom", year "2017" and quarter "" give ".../xom/DECOTHCURRASS/<last 3 of
                ' findString>/2017/2".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym RESCASH.
        ''' </summary>
        Public Shared Function hf_Restricted_Cash(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Changing this acronym changes both the request path and the input to
                ' ToFindString, so the three-character segment may change along with it.
                Dim acronym As String = "RESCASH"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                ' IsNumeric tests the output of normalizeDecimalSeparator, not the raw response,
                ' so a change to that helper affects which replies come back as numbers in every
                ' function here.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' "NA" is the same text used for a rejected symbol, so a formula cannot tell a bad
                ' ticker from a failed request by its value.
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym SALEPROP.
        ''' </summary>
        Public Shared Function hf_Sale_of_Property_Plant_Equipment(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Apart from this acronym, the body matches hf_Price_Free_Cash_Indicator line for
                ' line.
                Dim acronym As String = "SALEPROP"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' Symbol "ge", year "2018" and quarter "3" give a path ending in
                ' "/ge/SALEPROP/<last 3 of findString>/2018/3".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A negative reply such as "-250000" keeps its sign and becomes the Double
                    ' -250000.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym SPECIALINC.
        ''' </summary>
        Public Shared Function hf_Special_Income_Charges(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                ' Type4 is the only subscription level tested in this class. A change to it must
                ' be made in every function here, or the functions will disagree.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "SPECIALINC"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' mainurlforapisetting is read on every call, so a change to that setting takes
                ' effect on the next recalculation without anything else changing here.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' Returning "NA" rather than throwing lets the rest of the worksheet keep
                ' calculating when this one lookup fails.
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym YTDDIVPAIDPS.
        ''' </summary>
        Public Shared Function hf_Dividends_Paid_per_Share_Year_to_Date(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The acronym is a fixed literal, so a misspelling here is only noticed through
                ' the service's reply.
                Dim acronym As String = "YTDDIVPAIDPS"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                ' quarter "0" is not empty, so it is sent as "0". Only "" becomes "2".
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A year-to-date reply such as "1.23" is returned as a number, while a text
                    ' reply stays text, so one column can hold both kinds of value.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym QUICKRAT.
        ''' </summary>
        Public Shared Function hf_Quick_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Only the acronym sets this function apart. The same symbol, year and quarter
                ' sent to another function here produce a path that differs only in the acronym
                ' segment and possibly the three-character segment.
                Dim acronym As String = "QUICKRAT"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' Symbol "t", year "2022" and quarter "1" give ".../t/QUICKRAT/<last 3 of
                ' findString>/2022/1".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A reply of "1.05" becomes the Double 1.05, ready for comparisons such as
                    ' =A1>1 in a worksheet.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym CLOSEPE.
        ''' </summary>
        Public Shared Function hf_Close_Price_Earnings_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Like every acronym in this class, this one is upper-case, and it is sent in that
                ' case no matter how the symbol was typed.
                Dim acronym As String = "CLOSEPE"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' The symbol in the path keeps the case it was typed in. "Msft" and "MSFT" produce
                ' different URLs even though ToFindString receives the same upper-cased symbol for
                ' both.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' When the request fails, the value shown is "NA" rather than a stale earlier
                ' result, since nothing is stored between calls.
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym OTHCURRASS.
        ''' </summary>
        Public Shared Function hf_Other_Current_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' OTHCURRASS and DECOTHCURRASS come from separate functions. Each one's path uses
                ' only its own literal.
                Dim acronym As String = "OTHCURRASS"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' The path segments are joined with "&" in a fixed order. Reordering them changes
                ' what the service is asked for in this function only, not in the others.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    ' If the reply is empty, the cell shows empty text rather than zero, so sums
                    ' that reference it directly fail rather than counting it as 0.
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym BEPSEXTRAINC.
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Extraordinary_Income(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Quarter defaults to "1" and TTM to "", so a call with only symbol and year matches a
            ' call that passes "1" and "" explicitly.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' This literal is the only difference from the function above. Copying the body
                ' again for a new fundamental needs only this line and the name changed.
                Dim acronym As String = "BEPSEXTRAINC"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' Symbol "f", year "2016" and quarter "2" give a path ending in
                ' "/f/BEPSEXTRAINC/<last 3 of findString>/2016/2".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym PREPAIDEXP.
        ''' </summary>
        Public Shared Function hf_Prepaid_Expenses(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Like the others, it returns Object, so the cell can show a Double, msg or text
            ' depending on which path ran.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "PREPAIDEXP"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                ' This runs after ToFindString, so moving it above that call would change what
                ' ToFindString receives when quarter is empty.
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' IsNumeric is checked before CDbl, so a conversion failure here would point to a
                ' mismatch between the two rather than to bad input.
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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym EQUIP.
        ''' </summary>
        Public Shared Function hf_Machinery_Furniture_and_Equipment(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' The symbol check is outside the Try, so an exception thrown inside CheckSymbol
            ' reaches Excel instead of becoming "NA".
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The acronym "EQUIP" is shorter than most here, but it is joined the same way,
                ' and nothing in this function depends on its length.
                Dim acronym As String = "EQUIP"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                ' Symbol "cat", year "2015" and quarter "" give ".../cat/EQUIP/<last 3 of
                ' findString>/2015/2".
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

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
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym OTHERGAINS.
        ''' </summary>
        Public Shared Function hf_Other_Gains_Losses(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Same body as hf_Diluted_EPS_from_Other_Gains_Losses apart from the acronym. The two
            ' differ only in the literal below.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "OTHERGAINS"

                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                ' An omitted quarter never reaches this line as "", because the Optional default
                ' has already made it "1".
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' Worked value: a reply of "3" becomes the Double 3, so =SUM over cells from
                    ' this function adds it normally.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' Same steps as hf_Price_Free_Cash_Indicator, for acronym DECRECV.
        ''' </summary>
        Public Shared Function hf_Increase_Decrease_in_Receivables(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object

            ' Last of the copied functions. Whoever adds another one must repeat the symbol check,
            ' the license check, the quarter default and the Catch, or it will behave differently
            ' from the rest.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try

                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim acronym As String = "DECRECV"

                ' With symbol "wmt", quarter "" and TTM "", ToFindString receives "WMT", "" and
                ' "", and the request path keeps "wmt".
                Dim findString As String = ToFindString(acronym, Symbol.ToUpper, quarter, TTM)
                Dim requestUrl As String = ""

                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & acronym & "/" & Microsoft.VisualBasic.Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If
            Catch ex As Exception
                ' Every exception type is caught here, so the cell shows "NA" for any failure
                ' inside the Try.
                Return "NA"
            End Try

        End Function

    End Class

End Class

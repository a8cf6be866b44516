' Excel worksheet functions that each fetch one fundamental figure for a symbol, year and quarter
' from a web service and return it to the cell. Every function runs the same chain: a symbol
' check, a license check, a key from ToFindString, a request path built on
' publicvars.mainurlforapisetting, a fetch through getURLString, then decimal normalization and
' conversion. The field code placed in the path is the only thing that differs between functions.
' The functions write no state; they only read the shared base URL setting and the shared msg
' text. The symbol and license checks must come first, because each returns early before any
' request is made.
Imports System.Web.HttpUtility
Imports Microsoft.Office.Interop


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Excel worksheet function for the INCPRORND figure. Returns Object so one cell can hold
        ''' either a Double or text: "NA" for a rejected symbol or any failure, the license text, or
        ''' whatever non-numeric text the service sends back. Every hf_ function below follows these
        ''' same steps and differs only in the code assigned to fieldCode.
        ''' </summary>
        Public Shared Function hf_Income_Acquired_in_Process_RandD(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            ' CheckSymbol runs outside the Try, so a rejected symbol gives "NA" before the license
            ' check or any request. An exception thrown by CheckSymbol itself is not turned into
            ' "NA" by the Catch below.
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                ' Checking the license before the request is built means an unlicensed user never
                ' reaches ToFindString or the service.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "INCPRORND"
                ' ToFindString receives the upper-cased symbol, plus quarter and TTM exactly as
                ' passed. Its result therefore depends on the quarter before the empty-quarter
                ' default below is applied.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                ' Leaving the argument out gives "1" from the optional default; only an explicitly
                ' empty quarter becomes "2". That "2" reaches the path but not findString, which
                ' was already built with "".
                If quarter = "" Then quarter = "2"
                ' Only the last three characters of findString are used. If
                ' findString is "ABCDEF", "DEF" goes into the path, and a string shorter
                ' than three characters is used whole. The path is base +
                ' "getFundamentalValue/<Symbol>/INCPRORND/DEF/<year>/<quarter>", with no encoding
                ' of the parts.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

                ' normalizeDecimalSeparator runs before IsNumeric and CDbl because both parse by
                ' the current culture. A reply whose separator did not match would fail IsNumeric
                ' and come back as text instead of a number.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A reply of "12.5" passes IsNumeric, and the cell gets the Double 12.5, which
                    ' Excel can use in formulas.
                    Return CDbl(replyText)
                Else
                    ' An empty reply fails IsNumeric and is returned as empty text, not as zero.
                    Return replyText
                End If


            Catch ex As Exception
                ' Any exception from ToFindString, the request, normalization or conversion ends
                ' here. The cell shows "NA", and the exception detail is discarded.
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Fetches the SALEPERRECV field. Worked case: Symbol "abc", year "Y", quarter omitted
        ''' calls ToFindString("SALEPERRECV", "ABC", "1", ""). It then requests base +
        ''' "getFundamentalValue/abc/SALEPERRECV/" + the last three characters of that result +
        ''' "/Y/1".
        ''' </summary>
        Public Shared Function hf_Sales_per_Dollar_Receivables(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "SALEPERRECV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' The symbol goes into the path as typed. Lower-case input stays lower-case here,
                ' even though findString was built from the upper-cased form.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches DEFINCTAXOP. TTM is never put into the path on its own; it can change the
        ''' request only through the three characters taken from findString.
        ''' </summary>
        Public Shared Function hf_Deferred_Income_Taxes(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "DEFINCTAXOP"
                ' TTM is "" when omitted and is handed to ToFindString unchanged.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' year is neither checked nor converted, so any text in that argument goes into
                ' the path as is, and the service's answer decides the result.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches BEPSOTHERGAINS. If the service answers with text such as "no data", the cell
        ''' shows that text. A cell reading "NA" therefore comes from a rejected symbol, an
        ''' exception, or a reply that is literally "NA".
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Other_Gains_Losses(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "BEPSOTHERGAINS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches SALELTINV. A negative reply such as "-250" passes IsNumeric and is returned as
        ''' the Double -250, so negative figures stay numeric in the cell.
        ''' </summary>
        Public Shared Function hf_Sale_of_Long_Term_Investments(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' The field code is the only part of the path that differs between these
                ' functions. There is no local check of the code, so a typo in it silently changes
                ' which figure the service is asked for.
                Dim fieldCode As String = "SALELTINV"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches PREFSTOCKEQ. quarter is text and is not range-checked here, so "5" or "Q1" goes
        ''' into the path unchanged.
        ''' </summary>
        Public Shared Function hf_Preferred_Stock_Equity(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                ' Every function in this file requires the same license type. Changing it here
                ' alone would make this one figure follow a different license than the rest.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "PREFSTOCKEQ"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches STDEBT. With Symbol "abc", year "Y" and quarter "3", the request is base +
        ''' "getFundamentalValue/abc/STDEBT/" + Right(findString, 3) + "/Y/3".
        ''' </summary>
        Public Shared Function hf_Short_Term_Debt(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "STDEBT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches OTHNONCASH. With TTM "1" the key comes from ToFindString("OTHNONCASH", "ABC",
        ''' quarter, "1"), and only its last three characters can carry that choice to the service.
        ''' </summary>
        Public Shared Function hf_Other_Non_Cash_Items(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "OTHNONCASH"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches BEPSTAXLOSSCF with the same checks, path and conversion as the other functions.
        ''' </summary>
        Public Shared Function hf_Basic_EPS_from_Tax_Loss_Carry_Forward(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    ' msg becomes the cell value itself, so an unlicensed user sees its text in
                    ' each cell that calls one of these functions instead of a figure.
                    Return msg
                End If
                Dim fieldCode As String = "BEPSTAXLOSSCF"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches CAPLEASE.
        ''' </summary>
        Public Shared Function hf_Capital_Lease_Obligations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "CAPLEASE"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                ' A reply of "0" passes IsNumeric and becomes the Double 0. A zero figure
                ' therefore stays distinguishable from an empty reply, which arrives as "" text.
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
        ''' Fetches WRKCAPPCTPRC. The reply is returned as parsed, with no scaling by 100, so the
        ''' cell holds whatever unit the service uses.
        ''' </summary>
        Public Shared Function hf_Working_Capital_as_Percentage_of_Price(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "WRKCAPPCTPRC"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches CURRRATIND. A non-numeric reply is returned as text, changed only by decimal
        ''' normalization.
        ''' </summary>
        Public Shared Function hf_Currency_Rate_Indicator(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "CURRRATIND"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches CFAMORT. The Excel-facing name and the code sent are independent: renaming the
        ''' function does not change the request, and changing fieldCode does not change the name
        ''' users type.
        ''' </summary>
        Public Shared Function hf_Amortization(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "CFAMORT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Sends the code REVPERPLANT. Apart from that, it behaves the same as
        ''' hf_Income_Acquired_in_Process_RandD.
        ''' </summary>
        Public Shared Function hf_Revenue_per_Dollar_Plant_Net(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "REVPERPLANT"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' For Symbol "abc", year "Y" and quarter "2", the path ends "/abc/REVPERPLANT/" +
                ' the three characters from findString + "/Y/2".
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' A reply of "0.75" reaches the cell as the Double 0.75.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Fetches COMMPAR. Every function here takes the same four parameters in the same order,
        ''' so a formula written for one works with another by changing only the function name.
        ''' </summary>
        Public Shared Function hf_Common_par(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "COMMPAR"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches NETINCTOTOP.
        ''' </summary>
        Public Shared Function hf_Net_Income_from_Total_Operations(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "NETINCTOTOP"
                ' If a Nothing symbol passed CheckSymbol, ToUpper would throw inside the Try, and
                ' the cell would show "NA".
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches DEPSTOTAL. The Try also wraps the license check, so an exception from
        ''' IsLicenseNotValid ends as "NA" rather than msg.
        ''' </summary>
        Public Shared Function hf_Diluted_EPS_Total(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "DEPSTOTAL"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Sends the code RECVTURNOVR. Apart from that, it behaves the same as
        ''' hf_Income_Acquired_in_Process_RandD.
        ''' </summary>
        Public Shared Function hf_Receivable_Turnover(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "RECVTURNOVR"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' The quarter used here is the one after the empty-to-"2" replacement, while
                ' findString used the value as passed.
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    ' Only replies that pass IsNumeric are converted; CDbl is never reached with
                    ' text that IsNumeric rejected.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Fetches TOTASSPS. With the quarter omitted, the path ends with the year followed by
        ''' "/1".
        ''' </summary>
        Public Shared Function hf_Total_Assets_per_Share(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "TOTASSPS"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches COSTOFSALES. Because the result is Object, Excel receives a number only when
        ''' IsNumeric accepted the reply. SUM over such cells ignores text replies, while direct
        ''' arithmetic on a text cell gives an Excel error.
        ''' </summary>
        Public Shared Function hf_Cost_of_Sales(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "COSTOFSALES"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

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
        ''' Fetches INVTRNOVR with the same steps as the other functions.
        ''' </summary>
        Public Shared Function hf_Inventory_Turnover(Symbol As String, year As String, Optional quarter As String = "1", Optional TTM As String = "") As Object
            If (ExcelHelper.CheckSymbol(Symbol) = False) Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                Dim fieldCode As String = "INVTRNOVR"
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper(), quarter, TTM)
                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + fieldCode + "/" + Right(findString, 3) + "/" + year + "/" + quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                ' Any failure in this function, including the request, ends as "NA" in the cell.
                Return "NA"
            End Try
        End Function


    End Class
End Class

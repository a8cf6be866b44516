' Serves worksheet functions that each fetch one fundamental value for a ticker, year and quarter
' from a web service. Every function checks the symbol with ExcelHelper.CheckSymbol and then the
' Type4 license before any request, returning "NA" or msg when either fails. The request path is
' built from a fixed field code, the last three characters of the ToFindString result, the year
' and the quarter, and getURLString fetches it. Numeric fields return a Double when the normalized
' reply parses and the reply text otherwise. The date fields return the reply text unchanged, the
' two mapping functions return a fixed message, and any exception inside the Try becomes "NA".
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns the EVENT field for a symbol and period. An omitted quarter arrives as "1" and
        ''' an omitted TTM as an empty string, and both are passed to ToFindString unchanged.
        ''' </summary>
        Public Shared Function hf_Material_Corporate_Events(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' The symbol check sits outside the Try, so a rejected symbol returns "NA" without
            ' contacting the service. An exception raised by CheckSymbol itself is not caught by
            ' the Catch below.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                ' The license is checked on every call and before any URL work, so an unlicensed
                ' user gets the shared msg value in the cell and no request is sent.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' The field code is used twice: as the first argument to ToFindString and, with
                ' its case unchanged, as a path segment. Here the service sees upper-case "EVENT",
                ' while the date functions below send lower-case codes.
                Dim fieldCode As String = "EVENT"

                ' ToFindString receives the upper-cased symbol, but the URL uses Symbol as typed.
                ' For "msft" the lookup sees "MSFT" while the path carries "msft".
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' This runs after ToFindString, so that call still sees an empty quarter while the
                ' URL gets "2". Moving this line up would change the last three characters taken
                ' from findString. An omitted argument arrives as "1" from the parameter default, so
                ' "2" applies only when an empty string is passed in.
                If quarter = "" Then quarter = "2"
                ' The path order is symbol, field code, last three characters of findString, year,
                ' quarter. Right returns the whole string when findString is shorter than three
                ' characters. year is not checked here, so whatever text the cell holds goes into
                ' the path.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                ' The decimal separator is normalized before IsNumeric, so the test below runs on
                ' the same text that CDbl will convert.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' A reply of "42" passes IsNumeric and reaches the cell as the Double 42, which
                ' Excel treats as a number. A reply such as "NA" fails the test and is returned as
                ' text.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                ' Any failure inside the Try, whether in ToFindString, the web request or the
                ' conversion, shows in the cell as the text "NA".
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Takes the same four arguments as the value functions so formulas keep one shape, but
        ''' year, quarter and TTM have no effect on the result.
        ''' </summary>
        Public Shared Function hf_Filing_Date_to_Report_Period_Mapping(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                ' The license gate still applies, so an unlicensed user sees msg here and not the
                ' pointer text.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' Once both checks pass, the cell gets this fixed text pointing to the date
                ' functions below. No request is made.
                Return "To the dates references please use =hf_calendar_date, =hf_report_period, =hf_datekey, =hf_last_updated functions"
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Behaves the same as hf_Filing_Date_to_Report_Period_Mapping: the period arguments are
        ''' accepted but ignored.
        ''' </summary>
        Public Shared Function hf_Filing_Date_to_Report_Type_Mapping(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If
                ' This is the same fixed text as the report-period mapping, so a change to the
                ' wording has to be made in both places.
                Return "To the dates references please use =hf_calendar_date, =hf_report_period, =hf_datekey, =hf_last_updated functions"

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Fetches the report period with the shared URL pattern. Unlike the numeric functions, it
        ''' hands back the reply exactly as received.
        ''' </summary>
        Public Shared Function hf_Report_Period(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' This lower-case code goes into the path as written, because nothing upper-cases
                ' fieldCode.
                Dim fieldCode As String = "reportperiod"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' The order matches hf_Material_Corporate_Events: ToFindString has already seen
                ' the caller's quarter, and only the URL gets "2" when quarter is empty.
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                ' No decimal normalization or Double conversion happens here, so the date reaches
                ' the cell as the service's text. Even a reply made only of digits stays a string.
                Return getURLString(requestUrl, True)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Same flow as hf_Report_Period with the calendardate field, and the reply is returned as
        ''' text.
        ''' </summary>
        Public Shared Function hf_Calendar_Date(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim fieldCode As String = "calendardate"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                ' An empty quarter becomes "2" only in the path. The findString suffix was already
                ' computed from the empty value.
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                ' Returning the raw string keeps the service's date format intact, because no
                ' IsNumeric or CDbl step runs.
                Return getURLString(requestUrl, True)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the datekey field through the same unconverted-text path as the other date
        ''' functions.
        ''' </summary>
        Public Shared Function hf_Date_Key(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim fieldCode As String = "datekey"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                ' A non-numeric error reply from the service is indistinguishable here from a real
                ' value, because both arrive as text.
                Return getURLString(requestUrl, True)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Fetches the lastupdated field. The year and quarter choose which filing's timestamp the
        ''' service looks up.
        ''' </summary>
        Public Shared Function hf_Last_Updated(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                Dim fieldCode As String = "lastupdated"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' As in the other functions, year goes into the path verbatim, so a cell holding
                ' 2021.0 or a date serial sends that exact text.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Return getURLString(requestUrl, True)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        'Market Data
        Public Shared Function hf_Share_Price_Adjusted_Close(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' From here on, every function repeats the numeric pattern of
            ' hf_Material_Corporate_Events, changing only the field code. A change to the URL
            ' layout must be copied into each body.
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' PRICE is upper case like EVENT, and the path sends it that way.
                Dim fieldCode As String = "PRICE"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                ' getURLString is called with True, the same flag every function in this file
                ' passes.
                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    ' The Double conversion lets price cells take part in arithmetic directly,
                    ' without VALUE() in the sheet.
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        Public Shared Function hf_Share_Factor(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' SHAREFACTOR is passed both to ToFindString and into the path.
                Dim fieldCode As String = "SHAREFACTOR"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' A blank reply fails IsNumeric, so it is returned as an empty string and not as
                ' zero.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ' Income Statement
        Public Shared Function hf_Shares_Basic(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' SHARESBAS selects basic share count. The rest follows the numeric pattern.
                Dim fieldCode As String = "SHARESBAS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' Symbol here is the caller's original casing, not the upper-cased copy given to
                ' ToFindString.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                ' Errors from the network call or parsing collapse to "NA", the same text the
                ' symbol check returns, so the two causes look alike in the cell.
                Return "NA"
            End Try
        End Function

        Public Shared Function hf_Operating_Expenses(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' OPEX is the operating-expenses field code sent to the service.
                Dim fieldCode As String = "OPEX"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Operating_Income(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' OPINC is the operating-income field code.
                Dim fieldCode As String = "OPINC"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' Only replies that IsNumeric accepts become Double. All other text passes
                ' through, so sheet formulas may receive strings from this function.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        Public Shared Function hf_Consolidated_Income(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' CONSOLINC selects consolidated income.
                Dim fieldCode As String = "CONSOLINC"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Net_Income_to_Non_Controlling_Interests(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' NETINCNCI selects net income attributed to non-controlling interests.
                Dim fieldCode As String = "NETINCNCI"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Share_Based_Compensation(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' SBCOMP selects share-based compensation.
                Dim fieldCode As String = "SBCOMP"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' A numeric reply becomes a Double and anything else stays text, as in the income
                ' functions above.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        'Cash Flow Statement
        Public Shared Function hf_Net_Cash_Flow_Business_Acquisitions_and_Disposals(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' NCFBUS is the cash-flow code for business acquisitions and disposals. It differs
                ' from the next function's code only in its last three letters.
                Dim fieldCode As String = "NCFBUS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' The quarter segment is always present in the path, even for annual-style
                ' lookups, because it is "1" by default and "2" when empty.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Net_Cash_Flow_Investment_Acquisitions_and_Disposals(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' NCFINV selects investment acquisitions and disposals.
                Dim fieldCode As String = "NCFINV"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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

        'Balance Sheet - Liabilities
        Public Shared Function hf_Debt_Current(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' DEBTC and the following DEBTNC are distinct field codes, so current and
                ' non-current debt need separate requests.
                Dim fieldCode As String = "DEBTC"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' Text replies are returned as strings, so a debt cell may hold text and not a
                ' number.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        Public Shared Function hf_Debt_Non_Current(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' DEBTNC selects non-current debt.
                Dim fieldCode As String = "DEBTNC"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Deferred_Revenue(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' DEFERREDREV selects deferred revenue.
                Dim fieldCode As String = "DEFERREDREV"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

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
        Public Shared Function hf_Deposit_Liabilities(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' DEPOSITS selects deposit liabilities.
                Dim fieldCode As String = "DEPOSITS"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' The numeric test runs after normalizeDecimalSeparator, matching every other
                ' numeric function here.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        'Balance Sheet - Assets
        Public Shared Function hf_Property_Plant_Equipment_Net(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' PPNENET selects net property, plant and equipment.
                Dim fieldCode As String = "PPNENET"

                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' A numeric reply is returned as a Double and anything else as the reply text.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        Public Shared Function hf_Tax_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                    Return msg
                End If

                ' TAXASSETS is the last field code in this set and follows the same request
                ' pattern.
                Dim fieldCode As String = "TAXASSETS"

                ' The quarter passed here is the caller's value before the empty-to-"2"
                ' substitution below.
                Dim findString As String = ToFindString(fieldCode, Symbol.ToUpper, quarter, TTM)

                Dim requestUrl As String = ""
                If quarter = "" Then quarter = "2"
                ' TTM reaches the path only through the last three characters of findString, never as
                ' its own segment.
                requestUrl = publicvars.mainurlforapisetting & "getFundamentalValue/" & Symbol & "/" & fieldCode & "/" & Right(findString, 3) & "/" & year & "/" & quarter

                Dim replyText As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(requestUrl, True))

                ' Same numeric-or-text split as every other value function in this class.
                If IsNumeric(replyText) Then
                    Return CDbl(replyText)
                Else
                    Return replyText
                End If


            Catch ex As Exception
                ' The final catch-all returns "NA" on any exception, just as in each function
                ' above.
                Return "NA"
            End Try
        End Function



    End Class

End Class

' Fetches single fundamental figures for a ticker, year and quarter from the configured web API
' and returns them to the worksheet as Object values. There are 21 shared functions and each one
' follows the same path: a CheckSymbol gate, then a Type4 licence check that returns msg, then a
' lookup key from ToFindString whose last three characters become a URL segment. The request then
' goes out through getURLString and the reply passes through normalizeDecimalSeparator. Numeric
' replies become Double, other reply text passes through unchanged, and exceptions inside the Try
' become "NA". The functions differ only in the type code they send and in whether they force TTM
' to "TTM".
Imports NorriRia.Xll
Imports NorriRia.Functions.Excel
Imports System.Runtime.Caching
Imports System.Net.Mail
Imports System.Web
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports NorriRia.Functions
Imports AddinExpress.MSO
Imports NorriRia.Forms.Markets

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

#Region "hf_EODV2"


        ''' <summary>
        ''' The return type is Object because a cell can receive a Double, the reply text, msg or
        ''' "NA". An omitted quarter arrives as "1", but an explicit empty quarter is later replaced
        ''' by "2", so leaving the argument out and passing "" request different quarters.
        ''' </summary>
        Public Shared Function hf_Market_Capitalization(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            ' The symbol check sits outside the Try, so any exception raised by CheckSymbol is not
            ' converted to "NA" here. A rejected symbol returns "NA" before any licence check or
            ' network call is made.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            ' From this point any exception is caught and becomes "NA". That covers ToUpper on a
            ' Nothing symbol that CheckSymbol let through, the request, normalization and the
            ' Double conversion.
            Try
                ' A failed Type4 licence check returns the shared msg value rather than the
                ' literal "NA", and no request is sent.
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                ' MARKETCAP goes both to ToFindString and into the type segment of the URL. Unlike
                ' most functions in this region, TTM keeps whatever the caller passed, which is
                ' empty by default.
                Dim typedata As String = "MARKETCAP"
                ' ToFindString receives the upper-cased symbol and the quarter exactly as the
                ' caller supplied it, because the empty-quarter default below has not yet run.
                ' Only the last three characters of the result are used afterwards.
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                ' Because this runs after ToFindString, the key is built from an empty quarter
                ' while the URL carries "2". VB's = treats a Nothing string as equal to "", so
                ' Nothing is also replaced. Any other text, numeric or not, is sent unchanged.
                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                ' The path has the shape base +
                ' getFundamentalValue/{Symbol}/{type}/{tail}/{year}/{quarter}, where tail is
                ' Right(findstring, 3). Symbol goes in with the caller's casing, not the
                ' upper-cased form given to ToFindString. For example, Symbol "abc" with quarter
                ' "" ends in /abc/MARKETCAP/{tail}/{year}/2. An empty year leaves two adjacent
                ' slashes in the path.
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                ' The reply is normalized before testing because IsNumeric and CDbl both read
                ' numbers using the current culture.
                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                ' A reply that IsNumeric accepts is converted with CDbl, so the cell holds a
                ' number rather than text. In a culture that uses a dot for decimals, "1234.5"
                ' becomes 1234.5.
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    ' Any reply IsNumeric rejects, including an empty string, is returned
                    ' verbatim. A cell can therefore show the service's own text instead of "NA".
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                ' The exception is discarded, so request failures and conversion failures look the
                ' same to the caller.
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function uses the same request path as hf_Market_Capitalization with the type code
        ''' NCFOGROWTH1YR. The TTM argument is accepted but overwritten before use, so its value has
        ''' no effect on the request.
        ''' </summary>
        Public Shared Function hf_NCFO_Growth(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                ' Forcing TTM here fixes the fourth argument of ToFindString at "TTM" whatever the
                ' caller passed, so the tail segment of the URL depends only on the type, the
                ' symbol and the quarter.
                TTM = "TTM"
                Dim typedata As String = "NCFOGROWTH1YR"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                ' Only an explicit empty quarter reaches this replacement. With the default "1",
                ' the URL ends in /{year}/1.
                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends NETINCGROWTH1YR with TTM forced. Calls with quarter "3" and TTM
        ''' values "" and "X" therefore hand identical arguments to ToFindString and build the same
        ''' URL.
        ''' </summary>
        Public Shared Function hf_Net_Income_Growth(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                ' The caller's TTM is discarded here, before ToFindString runs, so it never
                ' reaches the lookup key.
                TTM = "TTM"
                Dim typedata As String = "NETINCGROWTH1YR"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends NETMARGIN with TTM forced. With quarter "", ToFindString receives
        ''' ("NETMARGIN", upper symbol, "", "TTM"), then quarter becomes "2" and the URL ends in
        ''' /NETMARGIN/{tail}/{year}/2.
        ''' </summary>
        Public Shared Function hf_Profit_Margin(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "NETMARGIN"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                ' The normalized reply decides the result type, so the same function can return a
                ' number for one year and text for another.
                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code PE with TTM forced. It differs from
        ''' hf_Price_to_Earnings_Ratio only in that code, so swapping the two codes would swap the
        ''' figures the functions return.
        ''' </summary>
        Public Shared Function hf_Price_Earnings_Damodaran_Method(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "PE"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                ' The quarter used in the URL can differ from the one ToFindString saw only when
                ' the caller passes an empty quarter or Nothing.
                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code PE1 with TTM forced. Its request path, error handling
        ''' and conversion match hf_Price_Earnings_Damodaran_Method.
        ''' </summary>
        Public Shared Function hf_Price_to_Earnings_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "PE1"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                ' As elsewhere, the Double comes from CDbl on the normalized text, so its
                ' precision is limited to what the reply carries.
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends PS1 with TTM forced. It is paired with
        ''' hf_Price_Sales_Damodaran_Method, which differs only by sending PS.
        ''' </summary>
        Public Shared Function hf_Price_to_Sales_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "PS1"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code PS with TTM forced. Apart from that code it is
        ''' identical to hf_Price_to_Sales_Ratio.
        ''' </summary>
        Public Shared Function hf_Price_Sales_Damodaran_Method(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "PS"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends PB and, like hf_Market_Capitalization, passes the caller's TTM
        ''' through to ToFindString. A different TTM argument can therefore change the key passed to
        ''' ToFindString and, through its last three characters, the URL.
        ''' </summary>
        Public Shared Function hf_Price_to_Book_Value(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                Dim typedata As String = "PB"
                ' No TTM override precedes this call, so an omitted TTM reaches ToFindString as
                ' "".
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends REVENUEGROWTH1YR with TTM forced, so the caller's fourth argument is
        ''' ignored.
        ''' </summary>
        Public Shared Function hf_Revenue_Growth(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If


                TTM = "TTM"
                Dim typedata As String = "REVENUEGROWTH1YR"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                ' Year is inserted as given without any range or format check, so whatever the
                ' cell supplies becomes the year segment.
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code ROIC with TTM forced. Apart from that code its
        ''' behaviour matches the other forced-TTM functions here.
        ''' </summary>
        Public Shared Function hf_Retun_on_Invested_Capital(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "ROIC"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                ' If the caller passes Nothing for quarter, this comparison is True, so the URL
                ' still gets "2" even though ToFindString received Nothing.
                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends SHARESWAGROWTH1YR with TTM forced.
        ''' </summary>
        Public Shared Function hf_Weighted_Average_Share_Growth(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "SHARESWAGROWTH1YR"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                ' A licence failure never reaches this line, because the earlier return of msg
                ' skips the request entirely.
                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code SPS with TTM forced.
        ''' </summary>
        Public Shared Function hf_Sales_per_Share(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "SPS"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                ' Returning CDbl's Double rather than the string lets worksheet arithmetic use the
                ' result directly.
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends PAYOUTRATIO with TTM forced. Its quarter default and URL shape are
        ''' the same as in hf_Profit_Margin.
        ''' </summary>
        Public Shared Function hf_Payout_Ratio(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "PAYOUTRATIO"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code ROA with TTM forced.
        ''' </summary>
        Public Shared Function hf_Return_on_Average_Assets(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "ROA"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code ROE with TTM forced.
        ''' </summary>
        Public Shared Function hf_Return_on_Average_Equity(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "ROE"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends the type code ROS with TTM forced.
        ''' </summary>
        Public Shared Function hf_Return_on_Sales(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "ROS"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends TANGIBLES and keeps the caller's TTM rather than forcing it. It is
        ''' one of the five functions here that do so, the others being hf_Market_Capitalization,
        ''' hf_Price_to_Book_Value, hf_Tangible_Asset_Book_Value_per_Share and hf_Working_Capital.
        ''' </summary>
        Public Shared Function hf_Tangible_Asset_Value(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                Dim typedata As String = "TANGIBLES"
                ' Here both the caller's quarter and the caller's TTM shape the key, and therefore
                ' the three-character tail in the URL.
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends TAXEFFICIENCY with TTM forced.
        ''' </summary>
        Public Shared Function hf_Tax_Efficiency(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                TTM = "TTM"
                Dim typedata As String = "TAXEFFICIENCY"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends TBVPS and passes the caller's TTM through unchanged.
        ''' </summary>
        Public Shared Function hf_Tangible_Asset_Book_Value_per_Share(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                Dim typedata As String = "TBVPS"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                ' Only the last three characters of findstring appear in this path. Right returns
                ' the whole string when it is shorter than three characters.
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' This function sends WORKINGCAPITAL and passes the caller's TTM through unchanged. Its
        ''' flow is otherwise identical to hf_Market_Capitalization.
        ''' </summary>
        Public Shared Function hf_Working_Capital(ByVal Symbol As String, ByVal year As String, Optional ByVal quarter As String = "1", Optional ByVal TTM As String = "") As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Try
                If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) = True Then
                    Return msg
                End If

                Dim typedata As String = "WORKINGCAPITAL"
                Dim findstring As String = ToFindString(typedata, Symbol.ToUpper(), quarter, TTM)

                ' As in every function here, the replacement happens after the key is built, so
                ' ToFindString sees the empty quarter while the URL uses "2".
                If quarter = "" Then quarter = "2"

                Dim newurl As String = ""
                newurl = publicvars.mainurlforapisetting + "getFundamentalValue/" + Symbol + "/" + typedata + "/" + Right(findstring, 3) + "/" + year + "/" + quarter

                Dim responsebyHTTP As String = GeneralFunctions.normalizeDecimalSeparator(getURLString(newurl, True))
                If IsNumeric(responsebyHTTP) Then
                    Return CDbl(responsebyHTTP)
                Else
                    Return responsebyHTTP
                End If
            Catch ex As Exception
                ' Returning "NA" here matches the failed-symbol result, so a caller cannot tell
                ' those two cases apart from the cell value.
                Return "NA"
            End Try
        End Function

#End Region


    End Class

End Class

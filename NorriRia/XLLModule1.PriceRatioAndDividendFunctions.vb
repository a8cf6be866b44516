' Exposes one worksheet function per quote or ratio field, each following the same path: validate
' the symbol, check the license, fetch a string from the web API, and pass it through
' FormatResult. Every URL is built from the shared base setting mainurlforapisetting plus a route
' name and the trimmed symbol; five functions share the keyStatistics route and differ only in a
' trailing numeric segment. Failures before formatting surface in the cell as the text "NA", while
' a failed license check returns the shared msg value. The functions differ mainly in where the
' license check sits and whether FormatResult runs inside the Try block.
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Net
Imports System.Runtime.Caching
Imports NorriRia.Crypto


Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Cross ExcelFinancials"


    Partial Friend Class XLLContainer


#Region "Quotes"

        ''' <summary>
        ''' Has no As clause, so it returns Object, and the cell can receive "NA", msg or whatever
        ''' FormatResult produces. The symbol check runs before the license check, so a rejected
        ''' symbol yields "NA" even when the license is not valid. Given " ABC ", the request path
        ''' becomes the base setting followed by "PreviousClose/ABC", because Trim strips the
        ''' surrounding spaces.
        ''' </summary>
        Public Shared Function PreviousClose(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Dim webget As New WebClient
            Dim jsonstr As String
            ' Only the download sits inside the Try, so any network or server error becomes "NA"
            ' while FormatResult below runs unprotected.
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "PreviousClose/" & Symbol.Trim, True, True)

            Catch ex As Exception
                Return "NA"
            End Try


            ' The license is checked a second time after the download, so the result is withheld
            ' if the license state reads differently once the request completes.
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            ' Runs outside the Try, so an exception thrown while formatting propagates to the
            ' caller rather than becoming "NA".
            Return FormatResult(jsonstr)

        End Function

        ''' <summary>
        ''' Checks the license after the symbol and before the download, and only once.
        ''' </summary>
        Public Shared Function PricePaid(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            ' FormatResult sits inside the Try here, so a formatting exception is also turned into
            ' "NA", unlike PreviousClose.
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "PricePaid/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function
        ''' <summary>
        ''' Both the download and the second license check sit inside the Try, so only a valid
        ''' license after the fetch lets the formatted value through.
        ''' </summary>
        Public Shared Function ChangeinPercent(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License

            Dim webget As New WebClient
            Dim jsonstr As String
            Try
                ' The route name carries a "get_" prefix, unlike the sibling routes, and is passed
                ' to the API exactly as written.
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "get_ChangePercent/" & Symbol.Trim, True, True)
                If Not Licensing.IsLicenseValid Then Return msg 'Check License


                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Uses the keyStatistics route with the trailing segment 88; for symbol "ABC" the path
        ''' ends in "keyStatistics/ABC/88". The other keyStatistics functions differ only in that
        ''' segment.
        ''' </summary>
        Public Shared Function PricePerSales(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Dim webget As New WebClient
            Dim jsonstr As String
            Try
                ' Only the fetch is guarded, so the later license check and FormatResult run only
                ' when the download succeeded.
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/88", True, True)

            Catch ex As Exception
                Return "NA"
            End Try


            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Return FormatResult(jsonstr)
        End Function
        ''' <summary>
        ''' Same flow as PricePerSales, but the trailing keyStatistics segment is 87, so the path
        ''' ends "keyStatistics/ABC/87" for "ABC".
        ''' </summary>
        Public Shared Function PricePerBook(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Dim webget As New WebClient
            Dim jsonstr As String
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/87", True, True)

            Catch ex As Exception
                Return "NA"
            End Try


            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            ' Outside the Try, an exception from FormatResult reaches the caller instead of
            ' becoming "NA".
            Return FormatResult(jsonstr)
        End Function


        ''' <summary>
        ''' Same keyStatistics flow with segment 89: symbol check, license check, guarded fetch,
        ''' second license check, then formatting outside the Try.
        ''' </summary>
        Public Shared Function CashFlowPerShare(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Dim webget As New WebClient
            Dim jsonstr As String
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/89", True, True)

            Catch ex As Exception
                Return "NA"
            End Try


            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Return FormatResult(jsonstr)
        End Function
        ''' <summary>
        ''' Single license check after the symbol check; the fetch and formatting share one Try, so
        ''' any failure in either returns "NA".
        ''' </summary>
        Public Shared Function Ex_DividendDate(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "Ex_DividendDate/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' keyStatistics flow with segment 90, license checked both before and after the download,
        ''' and formatting left outside the Try.
        ''' </summary>
        Public Shared Function PERatio(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Dim webget As New WebClient
            Dim jsonstr As String
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/90", True, True)

            Catch ex As Exception
                Return "NA"
            End Try


            If Not Licensing.IsLicenseValid Then Return msg 'Check License


            Return FormatResult(jsonstr)
        End Function
        ''' <summary>
        ''' Same single-check pattern as Ex_DividendDate, but using the DividendPayDate route.
        ''' </summary>
        Public Shared Function DividendPayDate(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "DividendPayDate/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function
        ''' <summary>
        ''' Uses its own route rather than a keyStatistics segment, and any error from the fetch or
        ''' formatting comes back as "NA".
        ''' </summary>
        Public Shared Function PERatio_Real_time(Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "PERatio_Real_time/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Single license check; the fetch and FormatResult share one Try, so the cell sees either
        ''' the formatted value, msg or "NA".
        ''' </summary>
        Public Shared Function PEGRatio(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "PEGRatio/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Estimate-based ratio for the current year, fetched from a dedicated route named like the
        ''' function.
        ''' </summary>
        Public Shared Function Price_EPSEstimateCurrentYear(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "Price_EPSEstimateCurrentYear/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Matches Price_EPSEstimateCurrentYear except for the route name.
        ''' </summary>
        Public Shared Function Price_EPSEstimateNextYear(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "Price_EPSEstimateNextYear/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Sends the trimmed symbol to the TheSymbol route and returns the formatted reply; an
        ''' input rejected by CheckSymbol returns "NA" without any request.
        ''' </summary>
        Public Shared Function TheSymbol(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "TheSymbol/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Same guarded pattern; because FormatResult is inside the Try, a malformed reply returns
        ''' "NA" instead of raising.
        ''' </summary>
        Public Shared Function SharesOwned(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "SharesOwned/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Follows the single-license-check pattern with the ShortRatio route.
        ''' </summary>
        Public Shared Function ShortRatio(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "ShortRatio/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try

        End Function
        ''' <summary>
        ''' The reply is passed to FormatResult unchanged, so any time formatting depends on that
        ''' method and on the server.
        ''' </summary>
        Public Shared Function LastTradeTime(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "LastTradeTime/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same flow on the TradeLinks route; what the cell shows is whatever FormatResult makes of
        ''' the reply.
        ''' </summary>
        Public Shared Function TradeLinks(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "TradeLinks/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Follows the single-license-check pattern with the TickerTrend route.
        ''' </summary>
        Public Shared Function TickerTrend(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "TickerTrend/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' Same guarded pattern on the OneyrTargetPrice route, with any fetch or formatting error
        ''' mapped to "NA".
        ''' </summary>
        Public Shared Function OneyrTargetPrice(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "OneyrTargetPrice/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)
            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Symbol check, then license check, then fetch and formatting together inside one Try.
        ''' </summary>
        Public Shared Function Volume(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "Volume/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function
        ''' <summary>
        ''' The delayed and Real_time variants call separate routes, so each cell makes its own
        ''' request.
        ''' </summary>
        Public Shared Function HoldingsValue(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String


            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "HoldingsValue/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary>
        ''' Identical to HoldingsValue apart from the route suffix "_Real_time".
        ''' </summary>
        Public Shared Function HoldingsValue_Real_time(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "HoldingsValue_Real_time/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' The route name keeps the double underscore exactly as it appears, since it forms part of
        ''' the request path.
        ''' </summary>
        Public Shared Function FiftyTwo__weekRange(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String


            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "FiftyTwo__weekRange/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Pairs with DaysValueChange_Real_time, which differs only in the route name.
        ''' </summary>
        Public Shared Function DaysValueChange(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String


            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "DaysValueChange/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)


            Catch ex As Exception
                Return "NA"

            End Try
        End Function
        ''' <summary>
        ''' Same guarded fetch-and-format flow on the real-time route.
        ''' </summary>
        Public Shared Function DaysValueChange_Real_time(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "DaysValueChange_Real_time/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)


            Catch ex As Exception
                Return "NA"

            End Try


        End Function
        ''' <summary>
        ''' Single license check and combined Try, like the other non-keyStatistics routes.
        ''' </summary>
        Public Shared Function StockExchange(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "StockExchange/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)
            Catch ex As Exception
                Return "NA"

            End Try

        End Function

        ''' <summary>
        ''' keyStatistics route with segment 83, but unlike the other keyStatistics functions it
        ''' checks the license only once, before the download.
        ''' </summary>
        Public Shared Function DividendYield(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            If Not Licensing.IsLicenseValid Then Return msg 'Check License

            Dim webget As New WebClient
            Dim jsonstr As String

            ' If the download throws, the Catch returns "NA" before jsonstr is read below.
            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/83", True, True)
            Catch ex As Exception
                Return "NA"
            End Try


            ' Outside the Try, so a formatting exception propagates to the caller.
            Return FormatResult(jsonstr)


        End Function
        ''' <summary>
        ''' Pairs with QuoteDate; each makes a separate request for its own part of the quote
        ''' timestamp.
        ''' </summary>
        Public Shared Function QuoteTime(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "QuoteTime/" & Symbol.Trim, True, True)
                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function
        ''' <summary>
        ''' Same flow as QuoteTime with the QuoteDate route; any failure inside the Try returns
        ''' "NA".
        ''' </summary>
        Public Shared Function QuoteDate(Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim webget As New WebClient
            If Not Licensing.IsLicenseValid Then Return msg 'Check License
            Dim jsonstr As String

            Try
                jsonstr = WebClientAlternative_string(mainurlforapisetting & "QuoteDate/" & Symbol.Trim, True, True)

                Return FormatResult(jsonstr)

            Catch ex As Exception
                Return "NA"
            End Try
        End Function


#End Region


    End Class

#End Region

End Class

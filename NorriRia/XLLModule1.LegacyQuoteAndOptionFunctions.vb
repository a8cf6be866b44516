' Shared functions of the add-in's XLL container that return quote, option and key-statistic
' values for a ticker symbol, plus a test for month names in text. Each data function first
' answers "NA" when ExcelHelper.CheckSymbol rejects the symbol, then returns the shared msg value
' when Licensing.IsLicenseValid is False. Only after both checks does it build a URL from
' publicvars.mainurlforapisetting, fetch it through WebClientAlternative_string and shape the
' reply, usually with GeneralFunctions.FormatResult. A failed fetch becomes "NA". Many
' OLD-prefixed functions make no request and return fixed text after the symbol check.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports EO.WebBrowser
Imports EO.WebEngine
Imports NorriRia.MathFunctions
Imports NorriRia.XlFormulae
Imports NorriRia.XLLCommands.Calculations
Imports NorriRia.Utilities
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Imports System.Net.Http
Imports Application = Microsoft.Office.Interop.Excel.Application

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Returns True when the text contains an English month name, as found by Excel's
        ''' case-sensitive FIND. It checks January through December in order and stops at the first
        ''' hit. Matching is by substring, so "Market" counts through "Mar" and "Decimal" through
        ''' "Dec". Lowercase "march" matches nothing, because FIND is case-sensitive.
        ''' </summary>
        Public Shared Function DateFormat(result As String) As Boolean
            ' Starts False so that text matching no month falls through all twelve blocks and
            ' returns False.
            Dim IsDate As Boolean = False
            ' Each month has its own Try, so a failure in one month's check ends only that block
            ' and the search moves on to the next month instead of leaving the function.
            Try
                ' OrElse skips the full-name Find once the short name matches, and an exception
                ' from a Find that runs sends control to the Catch below.
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Jan", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("January", result, 1)) Then
                    IsDate = True
                    ' Jumps straight to the Return at label 8, so later months are not searched
                    ' once one matches; the first matching month settles the result.
                    GoTo 8
                End If
            Catch ex As Exception
                ' IsDate is only set True immediately before a jump past every Catch, so it is
                ' already False whenever this path runs; the assignment keeps that explicit.
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Feb", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("February", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Mar", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("March", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Apr", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("April", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                ' This block uses Or with the same three-letter text on both sides, so both FIND
                ' calls are evaluated for May. If the first call raises, control reaches the Catch
                ' just as in the other blocks.
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("May", result, 1)) Or AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("May", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Jun", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("June", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Jul", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("July", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Aug", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("August", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Sep", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("September", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Oct", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("October", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Nov", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("November", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
            Try
                If AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("Dec", result, 1)) OrElse AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.IsNumber(AddinModule.CurrentInstance.ExcelApp.WorksheetFunction.Find("December", result, 1)) Then
                    IsDate = True
                    GoTo 8
                End If
            Catch ex As Exception
                IsDate = False
            End Try
8:
            ' Single exit point, reached either by falling out of the December block or through
            ' any GoTo 8 above.
            Return IsDate
        End Function

        ''' <summary>
        ''' Validates the symbol first, so an unacceptable symbol gives "NA" while an accepted one
        ''' gets the fixed discontinued message. No license check or network request happens in this
        ''' function.
        ''' </summary>
        Public Shared Function OLD1_Ask(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function

        ''' <summary>
        ''' Returns "NA" whether or not CheckSymbol accepts the symbol, so a cell using this
        ''' function cannot tell a rejected symbol from an accepted one.
        ''' </summary>
        Public Shared Function OLD1_Price(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "NA"
        End Function

        ''' <summary>
        ''' Same shape as OLD1_Price: both branches end in "NA", so the CheckSymbol call is the only
        ''' work done.
        ''' </summary>
        Public Shared Function OLD1_Pricen(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "NA"
        End Function

        ''' <summary>
        ''' Both outcomes are "NA" here too; OLD1_Open below behaves the same way.
        ''' </summary>
        Public Shared Function OLD1_PreviousClose(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function

        Public Shared Function OLD1_Open(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function
        ''' <summary>
        ''' Fixed-text functions such as this one keep the symbol check ahead of the message, so a
        ''' bad symbol still shows "NA" rather than the discontinued text.
        ''' </summary>
        Public Shared Function OLD1_DaysHigh(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_DaysLow(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        ''' <summary>
        ''' Declared As String instead of Object like its neighbours, yet it returns the same "NA"
        ''' text on both paths.
        ''' </summary>
        Public Shared Function OLD1_Volume(Symbol As String) As String

            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"

        End Function

        Public Shared Function OLD1_AvgDailyVol_13_Weeks(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_Bid(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function


        Public Shared Function OLD1_BidSize(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function


        Public Shared Function OLD1_AskSize(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_52WeeksHigh(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_52WeeksLow(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_DividendRate(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_Yield(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        ''' <summary>
        ''' The OLD1_MF group returns the discontinued text for an accepted symbol, whereas the
        ''' OLD_MF group further down returns "NA" for it.
        ''' </summary>
        Public Shared Function OLD1_MF_NetAssets(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_MF_Category(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function


        Public Shared Function OLD1_MF_Price(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        Public Shared Function OLD1_MF_PreviousClose(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "This function has been discontinued"
        End Function

        ''' <summary>
        ''' Unlike OLD1_MF_Price, an accepted symbol here still gets "NA", so this function returns
        ''' "NA" for every input that reaches it.
        ''' </summary>
        Public Shared Function OLD_MF_Price(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function

        Public Shared Function OLD_MF_PreviosClose(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function

        Public Shared Function OLD_MF_NetAssets(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function

        Public Shared Function OLD_MF_YTDReturn(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function


        Public Shared Function OLD_MF_Yield(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If
            Return "NA"
        End Function


        ''' <summary>
        ''' Fetches one field of option data using selector 1 of the get_OptionDataOthers endpoint.
        ''' The symbol check runs before the license check, so a bad symbol yields "NA" even for an
        ''' unlicensed user, and an unlicensed user gets msg before any request is made.
        ''' </summary>
        Public Shared Function OLD_Option_Open(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim wc As New WebClient()
            ' Returns the shared msg value as the cell result; nothing is fetched on this path.
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim result As String
            Dim fromdate As DateTime = Today.AddDays(-8)
            Dim todate As DateTime = Today.AddDays(-1)
            Try
                ' Builds the request path by plain concatenation. For Symbol " XYZ ", the path
                ' after the base URL is "get_OptionDataOthers/XYZ/1", since Trim removes the
                ' spaces and & turns the Integer 1 into text.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_OptionDataOthers/" & Symbol.Trim() & "/" & 1, True, True)
                ' FormatResult sits inside the Try, so an exception from formatting, as well as
                ' one from the fetch, becomes "NA".
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' The option DaysHigh, DaysLow, BidSize and AskSize functions make no request; only Bid,
        ''' Ask and the get_OptionDataOthers callers contact the service.
        ''' </summary>
        Public Shared Function OLD1_Option_DaysHigh(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function

        Public Shared Function OLD1_Option_DaysLow(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function


        ''' <summary>
        ''' Requests the bid through get_BidAskLastPrice_quoteResponse with "/bid" appended;
        ''' OLD_Option_Ask differs only in its "/ask" suffix.
        ''' </summary>
        Public Shared Function OLD_Option_Bid(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_BidAskLastPrice_quoteResponse/" & Symbol.Trim() & "/bid", True, True)

                ' The license is checked again after the request, so if IsLicenseValid now reports
                ' False, the fetched value is dropped and msg is returned instead.
                If Licensing.IsLicenseValid() = False Then
                    Return msg
                End If

                Return GeneralFunctions.FormatResult(result)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        Public Shared Function OLD1_Option_BidSize(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function


        Public Shared Function OLD_Option_Ask(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String

            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Try
                ' For Symbol "XYZ", this requests "get_BidAskLastPrice_quoteResponse/XYZ/ask"
                ' under the base URL, with the same before-and-after license checks as
                ' OLD_Option_Bid.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_BidAskLastPrice_quoteResponse/" & Symbol.Trim() & "/ask", True, True)

                If Licensing.IsLicenseValid() = False Then
                    Return msg
                End If

                Return GeneralFunctions.FormatResult(result)

            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function OLD1_Option_AskSize(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Return "This function has been discontinued"

        End Function

        Public Shared Function OLD_Option_StrikePrice(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim result As String
            Dim fromdate As DateTime = Today.AddDays(-8)
            Dim todate As DateTime = Today.AddDays(-1)
            Try
                ' Uses selector 4 of get_OptionDataOthers; apart from the selector, this follows
                ' OLD_Option_Open step for step.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_OptionDataOthers/" & Symbol.Trim() & "/" & 4, True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        Public Shared Function OLD_Option_OpenInterest(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim result As String
            Try
                ' Uses selector 9, and its result is shaped by FormatResult like selectors 1 and
                ' 4.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_OptionDataOthers/" & Symbol.Trim() & "/" & 9, True, True)
                Return GeneralFunctions.FormatResult(result)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function

        Public Shared Function OLD_Option_Volume(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim result As String
            Dim fromdate As DateTime = Today.AddDays(-8)
            Dim todate As DateTime = Today.AddDays(-1)
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_OptionDataOthers/" & Symbol.Trim() & "/" & 8, True, True)
                ' Passes the reply through StripHTML instead of FormatResult, so the cell receives
                ' the text with markup removed but no further formatting.
                Return StripHTML(result)
            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        Public Shared Function OLD_Option_ExpirationDate(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Dim result As String
            Dim fromdate As DateTime = Today.AddDays(-8)
            Dim todate As DateTime = Today.AddDays(-1)
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_OptionDataOthers/" & Symbol.Trim() & "/" & 5, True, True)

                ' Returns the reply string exactly as received, with neither FormatResult nor
                ' StripHTML applied, so the cell shows whatever text the service sent for selector
                ' 5.
                Return result

            Catch ex As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' Requests keyStatistics item 39 for the symbol. Unlike the option functions, only the
        ''' fetch is inside the Try; FormatResult runs after it, so an exception raised while
        ''' formatting is not turned into "NA" here.
        ''' </summary>
        Public Shared Function Shares_Outstanding(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/39", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)

        End Function

        ''' <summary>
        ''' Requests keyStatistics item 61, optionally with an offset suffix chosen by Index. Values
        ''' above 1 are refused with an error text before the license check, so no request is made
        ''' for them.
        ''' </summary>
        Public Shared Function earnings_date(Symbol As String, Optional Index As Integer = 0) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Index > 1 Then
                Return "Error: Index cannot be greater than 1 for future earnings dates"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim criteria As String = "61"

            ' If Index converts the Integer to Boolean. The default of 0 is False and leaves
            ' criteria as "61"; any other value adds a suffix.
            If Index Then
                If Index > 0 Then
                    ' Only Index 1 can reach this branch, because larger values were rejected
                    ' above, so criteria becomes "61^+1".
                    criteria = criteria & "^+" & Index.ToString()
                Else
                    ' Negative values keep their own minus sign from ToString, so Index -2 gives
                    ' "61^-2". The code sets no lower bound on Index.
                    criteria = criteria & "^" & Index.ToString()
                End If
            End If

            Try
                ' The final path is keyStatistics/<trimmed symbol>/<criteria>, for example
                ' "keyStatistics/XYZ/61^+1" for Index 1.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/" & criteria, True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            ' As in Shares_Outstanding, formatting happens outside the Try, after a successful
            ' fetch.
            Return GeneralFunctions.FormatResult(result)

        End Function

        ''' <summary>
        ''' Mirrors earnings_date with base item "1001" and its own error text. Index 0 requests
        ''' "1001", Index 1 requests "1001^+1" and Index -1 requests "1001^-1".
        ''' </summary>
        Public Shared Function earnings_time(Symbol As String, Optional Index As Integer = 0) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            If Index > 1 Then
                Return "Error: Index cannot be greater than 1 for future earnings times"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If

            Dim criteria As String = "1001"

            If Index Then
                If Index > 0 Then
                    criteria = criteria & "^+" & Index.ToString()
                Else
                    criteria = criteria & "^" & Index.ToString()
                End If
            End If

            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/" & criteria, True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(result)



        End Function

        ''' <summary>
        ''' The remaining functions each request a single keyStatistics item with no extra
        ''' arguments: 60 here, then 62 through 66. They share the Shares_Outstanding flow of symbol
        ''' check, license check, fetch inside Try and formatting outside it.
        ''' </summary>
        Public Shared Function current_ratio(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/60", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Item 62; "NA" comes back only when CheckSymbol rejects the symbol or the fetch throws.
        ''' </summary>
        Public Shared Function earnings_quarterly_growth(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/62", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function

        Public Shared Function ebitda_margins(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/63", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Item 64; the path for Symbol " XYZ " is "keyStatistics/XYZ/64" after trimming.
        ''' </summary>
        Public Shared Function forwardPE(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/64", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function

        Public Shared Function last_fiscal_year_end(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/65", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Item 66, the last in this run of single-item requests; its reply goes through
        ''' FormatResult like items 60 to 65.
        ''' </summary>
        Public Shared Function last_split_date(Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim result As String
            Dim wc As New WebClient()
            If Licensing.IsLicenseValid() = False Then
                Return msg
            End If
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/66", True, True)
            Catch ex As Exception
                Return "NA"
            End Try
            Return GeneralFunctions.FormatResult(result)
        End Function


    End Class

End Class

' Exposes company statistics as worksheet functions through the Add-in Express XLL container, each
' fetching one value from a web API for a ticker symbol. Every function follows the same path:
' validate the symbol with CheckSymbol, check the licence, build a URL from
' publicvars.mainurlforapisetting plus an endpoint name and the trimmed symbol, fetch the text
' with WebClientAlternative_string, then pass it through GeneralFunctions.FormatResult. Sector and
' Industry return the fetched text without formatting. Open_Historical adds a date and a holiday
' option to the URL. A failed fetch turns into the string "NA" rather than an Excel error.
Imports System.Net
Imports AddinExpress.MSO

Imports System.ComponentModel

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Builds "keyStatistics/&lt;symbol&gt;/104" and returns the formatted reply. Most
        ''' functions below in the keyStatistics group are copies of this one that differ only in
        ''' the trailing number, so a change to the shared steps has to be repeated in each copy.
        ''' </summary>
        Public Shared Function RevenueFiveYears(Symbol As String) As Object

            ' The symbol check runs before the licence check, so a symbol rejected by CheckSymbol
            ' gives "NA" even when the licence is invalid.
            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            ' With an invalid licence the cell shows the shared msg value, and no request is made.
            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                ' Trim strips spaces typed around the ticker, so " ABC " and "ABC" request the
                ' same path ending in "keyStatistics/ABC/104".
                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/104", True, True)

            Catch ex As Exception

                ' Any exception from the request, such as a network failure, becomes the text "NA"
                ' so the worksheet cell still gets a value.
                Return "NA"

            End Try

            ' FormatResult runs outside the Try, so an exception it throws is not turned into "NA"
            ' and reaches the caller.
            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' Same steps as RevenueFiveYears, with trailing number 105.
        ''' </summary>
        Public Shared Function RevenueThreeYears(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/105", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 106.
        ''' </summary>
        Public Shared Function EBITMargin(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/106", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 107.
        ''' </summary>
        Public Shared Function GrossMargin(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/107", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 109. The numbers do not follow the order of the
        ''' functions in this file (ProfitMarginCont below uses 108), so take each number from its
        ''' own function when editing.
        ''' </summary>
        Public Shared Function PreTaxProfitMargin(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/109", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 108.
        ''' </summary>
        Public Shared Function ProfitMarginCont(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/108", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 16.
        ''' </summary>
        Public Shared Function QuarterlyRevenueGrowthYOY(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/16", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 21.
        ''' </summary>
        Public Shared Function QuarterlyEarningsGrowthYOY(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/21", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 22.
        ''' </summary>
        Public Shared Function TotalCash(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/22", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 24.
        ''' </summary>
        Public Shared Function TotalDebt(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/24", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 25.
        ''' </summary>
        Public Shared Function TotalDebtToEquity(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/25", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 27.
        ''' </summary>
        Public Shared Function BookValuePerShare(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/27", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 28.
        ''' </summary>
        Public Shared Function OperatingCashFlow(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/28", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' Same steps, with trailing number 29.
        ''' </summary>
        Public Shared Function LeveredFreeCashFlow(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/29", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 30.
        ''' </summary>
        Public Shared Function Beta(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/30", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 31.
        ''' </summary>
        Public Shared Function FiftyTwoWeekChange(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/31", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Same steps, with trailing number 32. The request still uses the Symbol argument the
        ''' caller passes, not a fixed index symbol.
        ''' </summary>
        Public Shared Function SNP_FiftyTwoWeekChange(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/32", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Uses its own endpoint "FiftyTwo_weekHigh/&lt;symbol&gt;" with no numeric suffix. Guards,
        ''' error handling and formatting match the keyStatistics functions.
        ''' </summary>
        Public Shared Function FiftyTwoWeekHigh(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                ' For the symbol "ABC" the path is "FiftyTwo_weekHigh/ABC". The endpoint name is
                ' case-sensitive text, so keep its exact spelling.
                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "FiftyTwo_weekHigh/" & Symbol.Trim(), True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' Same steps as FiftyTwoWeekHigh against "FiftyTwo_weekLow/&lt;symbol&gt;".
        ''' </summary>
        Public Shared Function FiftyTwoWeekLow(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "FiftyTwo_weekLow/" & Symbol.Trim(), True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' Same steps against "Fifty_dayMovingAverage/&lt;symbol&gt;".
        ''' </summary>
        Public Shared Function FiftyDayMovingAverage(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "Fifty_dayMovingAverage/" & Symbol.Trim(), True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' Same steps against "TwoHundred_dayMovingAverage/&lt;symbol&gt;".
        ''' </summary>
        Public Shared Function TwoHundredDayMovingAverage(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "TwoHundred_dayMovingAverage/" & Symbol.Trim(), True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' keyStatistics copy with trailing number 17. It also has an empty-symbol check inside the
        ''' Try.
        ''' </summary>
        Public Shared Function GrossProfit(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                ' An empty or whitespace-only symbol that gets past CheckSymbol returns "NA" here,
                ' before any request is made.
                If String.IsNullOrWhiteSpace(Symbol) Then Return "NA"

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/17", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' keyStatistics copy with trailing number 14. It also has the empty-symbol check before
        ''' the request.
        ''' </summary>
        Public Shared Function Revenue(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try


                If String.IsNullOrWhiteSpace(Symbol) Then Return "NA"


                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/14", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' keyStatistics copy with trailing number 80. It also has the empty-symbol check.
        ''' </summary>
        Public Shared Function ReceivablesTurnover(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                If String.IsNullOrWhiteSpace(Symbol) Then Return "NA"


                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/80", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function


        ''' <summary>
        ''' keyStatistics copy with trailing number 81. It also has the empty-symbol check.
        ''' </summary>
        Public Shared Function InvoiceTurnover(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient

            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                If String.IsNullOrWhiteSpace(Symbol) Then Return "NA"

                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/81", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' keyStatistics copy with trailing number 82. It also has the empty-symbol check.
        ''' </summary>
        Public Shared Function AssetsTurnover(Symbol As String) As Object

            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim str As String

            Dim Wclient As New WebClient


            If Not Licensing.IsLicenseValid Then

                Return msg
            End If
            Try

                If String.IsNullOrWhiteSpace(Symbol) Then Return "NA"


                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim() & "/82", True, True)

            Catch ex As Exception

                Return "NA"

            End Try

            Return GeneralFunctions.FormatResult(str)
        End Function

        ''' <summary>
        ''' Fetches text from "get_StockProfile/&lt;symbol&gt;/Sector". It is declared As String and
        ''' returns the raw reply without FormatResult. For an invalid licence it returns the
        ''' literal "License not valid" instead of msg, so its messages differ from those of the
        ''' numeric functions.
        ''' </summary>
        Public Shared Function Sector(Symbol As String) As String

            If Not CheckSymbol(Symbol) Then Return "NA"

            If Not Licensing.IsLicenseValid Then

                Return "License not valid"
            End If


            'validate symbol
            If String.IsNullOrWhiteSpace(Symbol) Then Return "Invalid Symbol: The symbol is empty."

            Dim result As String = "N/A" ' Default value

            ' Construct the URL with the symbol 
            Dim url As String = $"{publicvars.mainurlforapisetting}get_StockProfile/{Symbol.Trim()}/Sector"

            ' The Using block disposes the WebClient when the block exits, including on the early
            ' "NA" return.
            Using WClient As New WebClient
                Try

                    ' Whatever text the service returns, including an empty string, becomes the
                    ' cell value unchanged.
                    result = WebClientAlternative_string(url, True, True)

                Catch ex As Exception

                    ' A failed request gives "NA", the same marker the numeric functions use, not
                    ' the "N/A" default above.
                    Return "NA"

                End Try
            End Using

            Return result

        End Function


        ''' <summary>
        ''' Mirrors Sector with the path suffix "/Industry". Its guards, return type and messages
        ''' are identical, so changes to one usually belong in both.
        ''' </summary>
        Public Shared Function Industry(Symbol As String) As String

            If Not CheckSymbol(Symbol) Then Return "NA"

            If Not Licensing.IsLicenseValid Then

                Return "License not valid"
            End If


            'validate symbol
            If String.IsNullOrWhiteSpace(Symbol) Then Return "Invalid Symbol: The symbol is empty."

            Dim result As String = "N/A" ' Default value

            ' Construct the URL with the symbol 
            Dim url As String = $"{publicvars.mainurlforapisetting}get_StockProfile/{Symbol.Trim()}/Industry"

            Using WClient As New WebClient
                Try

                    result = WebClientAlternative_string(url, True, True)

                Catch ex As Exception

                    Return "NA"

                End Try
            End Using

            Return result

        End Function

        ''' <summary>
        ''' Fetches the opening price for one day from
        ''' "Historical/&lt;symbol&gt;/&lt;year&gt;-&lt;month&gt;-&lt;day&gt;/Open/&lt;flag&gt;".
        ''' OnDate arrives as an Excel date, and IncludeHolidays selects the last path segment.
        ''' </summary>
        Public Shared Function Open_Historical(
            ByVal Symbol As String,
            ByVal OnDate As Date,
            Optional IncludeHolidays As String = "") As Object
            ' As in the other functions, the symbol is checked before the licence.
            If Not CheckSymbol(Symbol) Then Return "NA"

            Dim WClient As New WebClient

            If Not Licensing.IsLicenseValid Then
                Return msg
            End If

            Try
                Dim str As String
                ' An omitted IncludeHolidays argument defaults to "" and takes this branch, and in
                ' VB a Nothing string also equals "". Both send the fixed segment "No".
                If IncludeHolidays = "" Then
                    'e.g. /Historical/GOOG/2023-1-10/Open/Holidays. 
                    str = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim() & "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)) & "/Open/No", True, True)

                    ' Year, Month and Day give the numeric parts of OnDate, which are joined with
                    ' hyphens after ZeroAdded is applied to month and day. The early return keeps
                    ' the second request below from also running.
                    Return GeneralFunctions.FormatResult(str)
                End If


                ' Any non-empty IncludeHolidays text is appended verbatim, so passing "Yes"
                ' produces a path ending in "/Open/Yes". Text that is not valid in a URL path goes
                ' into the request as is.
                str = WebClientAlternative_string(publicvars.mainurlforapisetting & "Historical/" & Symbol.Trim() & "/" & Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate)) & "/Open/" & IncludeHolidays, True, True)

                Return GeneralFunctions.FormatResult(str)
            Catch ex As Exception
                ' Unlike the other functions, FormatResult runs inside this Try, so an exception
                ' from it also becomes "NA".
                Return "NA"
            End Try

        End Function
    End Class
End Class

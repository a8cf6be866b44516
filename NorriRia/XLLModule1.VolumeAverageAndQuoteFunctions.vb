Imports EO.WebBrowser
Imports LogicNP.CryptoLicensing
Imports Newtonsoft.Json
Imports System.Net
Imports System.Net.Http
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Xml.XPath
Imports NorriRia.Utilities

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (90 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageThreeMonths(ByVal Symbol As String)
            ' The symbol is checked before the licence, so a bad ticker always gives "NA", even
            ' when the licence is invalid. The date window is worked out before the licence check,
            ' but nothing is sent until that check passes.
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' The start date sits one day further back than the period so the window runs from sd
            ' to yesterday. For example, if Today is 10 March, sd is 9 December and ed is 9 March,
            ' 90 days apart. Today is the local machine date, so the window moves at local
            ' midnight.
            Dim sd As Date = Today.AddDays(-91)
            ' The window always ends yesterday, so today's partial volume is never part of the
            ' average.
            Dim ed As Date = Today.AddDays(-1)
            'Volume average /AAPL/2017-02-03/2017-05-03
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                ' The date parts are joined without zero padding, so 3 February 2017 goes out as
                ' "2017-2-3" rather than the "2017-02-03" shown in the comment above. The trimmed
                ' symbol is placed straight into the path.
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                ' Any exception from the request or from FormatResult lands in the Catch below, so
                ' the cell shows "NA" and never an error value.
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (180 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageSixMonths(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' A start 181 days back makes the window 180 days, from sd to yesterday.
            Dim sd As Date = Today.AddDays(-181)
            Dim ed As Date = Today.AddDays(-1)
            'Volume average /AAPL/2017-02-03/2017-05-03
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (270 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageNineMonths(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' A start 271 days back makes the window 270 days, from sd to yesterday.
            Dim sd As Date = Today.AddDays(-271)
            Dim ed As Date = Today.AddDays(-1)
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (365 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageOneYear(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' A start 366 days back makes the window 365 days, from sd to yesterday.
            Dim sd As Date = Today.AddDays(-366)
            Dim ed As Date = Today.AddDays(-1)
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (730 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageTwoYears(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' A start 731 days back makes the window 730 days, from sd to yesterday.
            Dim sd As Date = Today.AddDays(-731)
            Dim ed As Date = Today.AddDays(-1)
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (1095 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageThreeYears(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' A start 1096 days back makes the window 1095 days, from sd to yesterday.
            Dim sd As Date = Today.AddDays(-1096)
            Dim ed As Date = Today.AddDays(-1)
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option with starting date (1826 days) before today to last date one day before today. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageFiveYears(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            ' The start is 1826 days back, so the span from sd to ed is 1825 days.
            Dim sd As Date = Today.AddDays(-1826)
            Dim ed As Date = Today.AddDays(-1)
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(sd) & "-" & Month(sd) & "-" & Day(sd) & "/" & Year(ed) & "-" & Month(ed) & "-" & Day(ed)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the Volume Average of  Index, Stock, Bond, Future, Option between two dates. 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option Ticker input</param>
        Public Shared Function VolumeAverageCustomDates(ByVal Symbol As String, ByVal StartDate As Date, ByVal EndDate As Date)
            ' The custom range is sent in the order the caller gives it. Only its year, month and
            ' day are used, so any time of day in an Excel date value is dropped.
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            'Volume average /AAPL/2017-02-03/2017-05-03
            Try
                ' This is the same unpadded year-month-day path as the fixed windows. The API
                ' receives StartDate first and EndDate second, exactly as passed.
                Dim myurl As String = publicvars.mainurlforapisetting & "VolumeAverage/" & Symbol.Trim & "/" & Year(StartDate) & "-" & Month(StartDate) & "-" & Day(StartDate) & "/" & Year(EndDate) & "-" & Month(EndDate) & "-" & Day(EndDate)
                datastring = WebClientAlternative_string(myurl, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Get the 3 months average daily trading volume for Index, Stock, Bond, Future, Option 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function AverageDailyVolume(ByVal Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                ' This endpoint takes no dates, so the averaging period is whatever the API
                ' applies for AverageDailyVolume.
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "AverageDailyVolume/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' returns the ask quantity of interest security in round lots. 
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function AskSize(ByVal Symbol As String)

            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                ' The result is whatever the API sends for AskSize, passed through FormatResult.
                ' No unit conversion happens here.
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "AskSize/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Return the Last price of index, stock, bond, future, option, etf or crypto alias to Last() 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option, ETF, Crypto Ticker input</param>
        Public Shared Function Fast_Last_Price(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            If Licensing.IsLicenseValid = False Then Return msg
            ' Both checks run here before Last is called, so an invalid symbol or licence never
            ' reaches Last.
            Return Last(Symbol)
        End Function

        ''' <summary> 
        ''' Return the Open price of index, stock, bond, future, option, etf or crypto <para>This function is deprecated as we do not provide Open Price data</para>
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option, ETF, Crypto Ticker input</param>
        Public Shared Function Fast_Open_Price(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            ' A valid symbol still yields "NA". No licence check or request is made, so this
            ' result never depends on the licence.
            Return "NA"
        End Function

        ''' <summary> 
        ''' Return the Previous Close price of index, stock, bond, future, option, etf or crypto <para>This function is deprecated as we do not provide Previous Close Price data</para> 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option, ETF, Crypto Ticker input</param>
        Public Shared Function Fast_Previous_Close(ByVal Symbol As String, Optional ByVal CountryCode As String = "")
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            ' Like Fast_Open_Price, this returns "NA" for every valid symbol without a licence
            ' check or a request.
            Return "NA"
        End Function


        ''' <summary>
        ''' Returns bid price of the security. Bid is the price a buyer wants to buy a share of stock at
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function Bid(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then Return "NA"
            If Licensing.IsLicenseValid = False Then Return msg
            Dim datastring As String
            Try
                ' Bid uses the combined quote endpoint with a trailing "/bid" segment, unlike
                ' Bid_Real_time, which has its own endpoint.
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_BidAskLastPrice_quoteResponse/" & Symbol.Trim & "/bid", True, True)
                ' The licence is checked again after the download. If it is no longer valid by
                ' then, the fetched value is discarded and msg is returned instead.
                If Licensing.IsLicenseValid = False Then Return msg
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' real time ask price of the Index, Stock, Bond, Future, Option or ETF Symbol that has just been entered for trading.
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function Ask_Real_time(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "Ask_Real_time/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' returns the real time bid price of interest Index, Stock, Bond, Future, Option or ETF that has just been entered for trading
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function Bid_Real_time(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "Bid_Real_time/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary> 
        ''' Returns the book value per share of the company 
        ''' </summary> 
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function BookValue(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "BookValue/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' returns the bid quantity of interest security in round lots. 
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function BidSize(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "BidSize/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary> 
        ''' Get the change in percentage of Index, Stock, Bond, Future, Option, ETF or crypto vs Previous close Price alias to ChangePercent() 
        ''' </summary> 
        ''' <param name="Symbol">Ticker to return the Change (in %) vs Previous close Price</param>
        Public Shared Function Change_PercentChange(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            If Licensing.IsLicenseValid = False Then Return msg
            Dim myws As WebClient = New WebClient()
            '          send MTCS Symbol |  returns CHange %()
            Try
                Dim datastring As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_ChangePercent/" & Symbol.Trim, True, True)
                ' This is the same post-download licence re-check as in Bid: a licence that lapses
                ' during the request turns the result into msg.
                If Licensing.IsLicenseValid = False Then Return msg
                Return GeneralFunctions.FormatResult(datastring)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function
        ''' <summary> 
        ''' Get the change  Index, Stock, Bond, Future, Option, ETF or crypto vs Previous close Price alias to Change() 
        ''' </summary> 
        ''' <param name="Symbol">Ticker to return the Change vs Previous close Price</param>
        Public Shared Function Change(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            If Licensing.IsLicenseValid = False Then Return msg
            Dim myws As WebClient = New WebClient()
            Try
                Dim datastring As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_ChangePrice/" & Symbol.Trim, True, True)
                ' This post-download licence re-check matches Change_PercentChange, so the two
                ' aliases behave the same when the licence fails.
                If Licensing.IsLicenseValid = False Then Return msg
                Return GeneralFunctions.FormatResult(datastring)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' Returns the Commission Amount Paid by the into a Index, Stock, Bond, Future, Option or ETF Symbol
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function Commission(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "Commission/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function


        ''' <summary>
        ''' The real time change over last price of the Index, Stock, Bond, Future, Option or ETF.
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        Public Shared Function Change_Real_time(ByVal Symbol As String)
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "Change_Real_time/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The real time change in percent over the after-hours trade price or for equities with pre-market tagged.
        ''' This value applies to extended hours only.
        ''' </summary>
        ''' <param name="Symbol">Index symbol. ETF and other Index, Stock, Bond, Future, Option asset Symbols are not currently allowed.</param>
        ''' <returns>Long Text result from API</returns>
        Public Shared Function AfterHoursChange_Real_time(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                ' The symbol is sent for any asset type. Any restriction to index symbols, as the
                ' summary describes, is left to the API, and a rejected request ends in "NA".
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "AfterHoursChange_Real_time/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' The annual dividend paid out for each share of stock
        ''' </summary>
        ''' <param name="Symbol">The ticker Symbol</param>
        ''' <returns>Dividend</returns>
        Public Shared Function DividendPerShare(ByVal Symbol As String) As Object


            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "DividendPerShare/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try

        End Function

        ''' <summary>
        ''' report the timestamp of the last trade on that Index, Stock, Bond, Future, Option or ETF Symbol
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol.</param>
        ''' <returns>Trade Date of given Symbol</returns>
        Public Shared Function LastTradeDate(ByVal Symbol As String) As Object


            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "LastTradeDate/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' return the date of the last trade of Index, Stock, Bond, Future, Option or ETF Symbol
        ''' </summary>
        ''' <param name="Symbol">Index, Stock, Bond, Future, Option or ETF Symbol</param>
        ''' <returns>Trade Date of given Symbol</returns>
        Public Shared Function TradeDate(ByVal Symbol As String) As Object


            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim myws As WebClient = New WebClient()
            Dim datastring As String
            If Licensing.IsLicenseValid = False Then Return msg
            Try
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "TradeDate/" & Symbol.Trim, True, True)
                Return GeneralFunctions.FormatResult(datastring)
            Catch ae As Exception
                Return "NA"
            End Try

        End Function


        ''' <summary>
        ''' Earnings Per Share (EPS) return
        ''' </summary>
        ''' <param name="Symbol">The ticker of Stock</param>
        ''' <returns>result numerical</returns>
        Public Shared Function EarningsPerShare(ByVal Symbol As String) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then : Return "NA" : End If
            Dim datastring As String
            Dim myws As WebClient = New WebClient()

            If Licensing.IsLicenseValid = False Then Return msg
            Try
                ' EPS is read from the keyStatistics endpoint with an extra fixed path segment,
                ' not from an endpoint named after the figure.
                datastring = WebClientAlternative_string(publicvars.mainurlforapisetting & "keyStatistics/" & Symbol.Trim & "/20", True, True)
            Catch ae As Exception
                Return "NA"
            End Try
            ' FormatResult runs after the Try block ends. Only a failed download becomes "NA"
            ' here; anything FormatResult throws goes to the caller.
            Return GeneralFunctions.FormatResult(datastring)
        End Function

    End Class


End Class

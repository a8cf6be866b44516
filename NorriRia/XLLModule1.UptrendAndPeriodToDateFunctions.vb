' Excel worksheet functions for the add-in's XLL container that fetch market data and either
' return one value to the calling cell or write a table or image onto the sheet. The table
' functions (bz_get_news, b_ud_trend, b_ud_trend_status, b_ud_trend_snapshot) first pass the
' IsCallerActiveCell guard. They then fetch a DataTable, ask ShowOverwriteWarningIfNeeded, and
' print through ExcelHelper, returning a short label as the cell's own value. The value functions
' go to an uptrend/downtrend request from UptrendDowntrendFactory, a StockReturn URL under
' publicvars.mainurlforapisetting, or mxls_db_query. Failures inside each Try body return "NA",
' and license checks, where present, return msg.
Imports System.IO
Imports System.Net
Imports NorriRia.Common
Imports NorriRia.Common.NorriRia.Common.Analytics.UptrendDowntrend

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Fetches news for a set of symbols and writes it as a four-column table starting at the
        ''' caller, leaving "Benzinga News" in the calling cell. The license check runs before the
        ''' active-cell guard, so an unlicensed workbook gets msg even on passive recalculation. The
        ''' guard returns the cached cell value when the caller is not the active cell, so only the
        ''' cell being entered refetches the news and rewrites the table.
        ''' </summary>
        Public Shared Function bz_get_news(symbolsRange As Object, startDate As Object, endDate As Object, newsCountToDisplay As Object) As Object
            If Not Licensing.IsLicenseValid() Then Return msg

            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()

            Try
                Dim symbols As String() = ExcelHelper.GetStockSymbols(symbolsRange)
                ' Both bounds stay nullable and go to GetNews as converted, so the provider
                ' decides what an absent start or end date means.
                Dim fromDate As Date? = DateExtensions.ToNullableDate(startDate)
                Dim toDate As Date? = DateExtensions.ToNullableDate(endDate)
                ' The count defaults to 40 when the argument is not numeric, such as an omitted or
                ' text cell. A numeric value goes through CInt: "25" gives 25 and 12.7 gives 13.
                Dim countToDisplay As Integer = 40
                If IsNumeric(newsCountToDisplay) Then countToDisplay = CInt(newsCountToDisplay)

                Dim factory As New NewsFactory(ApplicationOptions, publicvars.mycache)
                Dim newsProvider As INewsProvider = factory.CreateBenzingaNewsProvider()
                ' All symbols are requested in one call; the second argument is always passed as 0
                ' and the count caps how many items come back.
                Dim news As NewsModel() = newsProvider.GetNews(symbols, 0, countToDisplay, fromDate, toDate)
                ' Only Date is given an explicit type so Excel receives real dates; the other
                ' columns default to String. Column order must match the order of values in
                ' Rows.Add below.
                Dim dt As DataTable = New DataTable()
                dt.Columns.Add("Date", GetType(Date))
                dt.Columns.Add("Title")
                dt.Columns.Add("Author")
                dt.Columns.Add("Url")
                For Each rec As NewsModel In news
                    dt.Rows.Add(rec.CreationTime, rec.Title, rec.Author, rec.Url)
                Next
                ' The prompt comes after the fetch and before anything is written. Declining
                ' leaves the sheet untouched and puts "Cancelled" in the cell.
                If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                ExcelHelper.PrintDataTable(dt)
                Return "Benzinga News"
            Catch ex As Exception
                ' Any failure, whether during conversion, fetch or printing, is logged and shown
                ' as "NA"; a table may already be partly printed if PrintDataTable itself throws.
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Writes the uptrend/downtrend table for one symbol and returns "TREND". It has no license
        ''' check, but the same active-cell guard and overwrite prompt as the news function.
        ''' </summary>
        Public Shared Function b_ud_trend(ByVal symbol As String) As Object
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()
            Try
                Dim trendRequest As IUptrendDowntrendTableRequest = UptrendDowntrendFactory.GetTrendTableRequest()
                Dim data As DataTable = trendRequest.GetData(symbol)
                If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                ExcelHelper.PrintDataTable(data)
                Return "TREND"
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Single-value lookup returned straight to the cell. Because there is no active-cell
        ''' guard, it recalculates like an ordinary formula and writes nothing else to the sheet.
        ''' </summary>
        Public Shared Function b_ud_trend_last(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendValueRequest = UptrendDowntrendFactory.GetTrendLastRequest()
                Return trendRequest.GetData(symbol)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Inserts the trend chart image and returns "TREND_CHART". It has no active-cell guard or
        ''' overwrite prompt, so AddImage runs on each evaluation of the cell.
        ''' </summary>
        Public Shared Function b_ud_trend_chart(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendImageRequest = UptrendDowntrendFactory.GetTrendChartRequest()
                ' The Using block disposes the stream as soon as AddImage returns, so AddImage has
                ' to finish reading it inside the call.
                Using imageStream As Stream = trendRequest.GetStream(symbol)
                    ExcelHelper.AddImage(imageStream)
                End Using
                Return "TREND_CHART"
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same shape as b_ud_trend_last; only the factory method differs, here
        ''' GetTrendSignalRequest.
        ''' </summary>
        Public Shared Function b_ud_trend_signal(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendValueRequest = UptrendDowntrendFactory.GetTrendSignalRequest()
                Return trendRequest.GetData(symbol)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same shape as b_ud_trend_last, using GetTrendValueRequest.
        ''' </summary>
        Public Shared Function b_ud_trend_value(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendValueRequest = UptrendDowntrendFactory.GetTrendValueRequest()
                Return trendRequest.GetData(symbol)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Takes no symbol: the status request returns one common table, printed with the same
        ''' guard and prompt sequence as b_ud_trend, and the cell shows "STATUS".
        ''' </summary>
        Public Shared Function b_ud_trend_status() As Object
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()
            Try
                Dim trendRequest As IUptrendDowntrendCommonTableRequest = UptrendDowntrendFactory.GetTrendStatusRequest()
                Dim data As DataTable = trendRequest.GetData()
                If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                ExcelHelper.PrintDataTable(data)
                Return "STATUS"
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same shape as b_ud_trend_last, using GetTrendMaxRequest.
        ''' </summary>
        Public Shared Function b_ud_trend_value_max(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendValueRequest = UptrendDowntrendFactory.GetTrendMaxRequest()
                Return trendRequest.GetData(symbol)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same shape as b_ud_trend_last, using GetTrendMinRequest.
        ''' </summary>
        Public Shared Function b_ud_trend_value_min(ByVal symbol As String) As Object
            Try
                Dim trendRequest As IUptrendDowntrendValueRequest = UptrendDowntrendFactory.GetTrendMinRequest()
                Return trendRequest.GetData(symbol)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Prints a per-symbol snapshot table, with or without its header row, and returns
        ''' "SNAPSHOT". printHeader is Object so a cell value of any type can be passed.
        ''' </summary>
        Public Shared Function b_ud_trend_snapshot(ByVal symbol As String, Optional printHeader As Object = True) As Object
            If Not IsCallerActiveCell() Then Return GetCallerCachedValue()
            ' CBool maps FALSE or 0 to False and TRUE or a nonzero number to True. A value it
            ' cannot convert, such as "abc", throws and falls back to True, so a bad flag still
            ' prints the header.
            Dim headerFlag As Boolean
            Try
                headerFlag = CBool(printHeader)
            Catch ex As Exception
                headerFlag = True
                ' Don't care.
            End Try
            Try
                Dim trendRequest As IUptrendDowntrendTableRequest = UptrendDowntrendFactory.GetTrendSnapshotRequest()
                Dim data As DataTable = trendRequest.GetData(symbol)

                ' Only the header path shows the overwrite prompt; the headless path writes
                ' through PrintHeadlessDataTable without asking.
                If headerFlag Then
                    If Not ShowOverwriteWarningIfNeeded() Then Return "Cancelled"
                    ExcelHelper.PrintDataTable(data)
                Else
                    ExcelHelper.PrintHeadlessDataTable(data)
                End If

                Return "SNAPSHOT"
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Returns the year-to-date return for one symbol as a formatted value. The symbol check
        ''' runs before the license check, so a bad symbol yields "NA" even when unlicensed.
        ''' </summary>
        Public Shared Function StockReturnYTD(Symbol As String, Optional TypeOfReturn As String = "", Optional Annualized As Object = False) As Object

            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                ' The symbol is trimmed before going into the path. For example, " XYZ " becomes
                ' the base URL followed by "StockReturn/XYZ/ytd/ytd", and the mode suffix is
                ' appended after that.
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/ytd/ytd"
                ' StockReturnModeSuffix turns TypeOfReturn and Annualized into a URL suffix.
                ' Nothing means the combination is rejected, and the cell then shows
                ' InvalidReturnModeMessage instead of "NA".
                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then Return InvalidReturnModeMessage
                url += modeSuffix

                ' The response is treated as text and handed to FormatResult, which produces the
                ' value the cell displays.
                returnValue = CStr(WebClientAlternative_string(url, True, True))

                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-to-date variant of StockReturnYTD. The only difference is the "/mtd/mtd" path
        ''' segment, with the same symbol, license and mode checks in the same order.
        ''' </summary>
        Public Shared Function StockReturnMTD(Symbol As String, Optional TypeOfReturn As String = "", Optional Annualized As Object = False) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/mtd/mtd"
                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then Return InvalidReturnModeMessage
                url += modeSuffix

                returnValue = CStr(WebClientAlternative_string(url, True, True))

                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Quarter-to-date variant of StockReturnYTD, using the "/qtd/qtd" path segment.
        ''' </summary>
        Public Shared Function StockReturnQTD(Symbol As String, Optional TypeOfReturn As String = "", Optional Annualized As Object = False) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()

            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/qtd/qtd"
                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then Return InvalidReturnModeMessage
                url += modeSuffix

                returnValue = CStr(WebClientAlternative_string(url, True, True))

                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Week-to-date variant of StockReturnYTD, using the "/wtd/wtd" path segment.
        ''' </summary>
        Public Shared Function StockReturnWTD(Symbol As String, Optional TypeOfReturn As String = "", Optional Annualized As Object = False) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()

            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/wtd/wtd"
                Dim modeSuffix As String = StockReturnModeSuffix(TypeOfReturn, Annualized)
                If modeSuffix Is Nothing Then Return InvalidReturnModeMessage
                url += modeSuffix

                returnValue = CStr(WebClientAlternative_string(url, True, True))

                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same request path as StockReturnYTD with "/change" appended and no return-mode suffix,
        ''' so it has no TypeOfReturn or Annualized options.
        ''' </summary>
        Public Shared Function ChangeYTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()

            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                ' For " XYZ " this requests the base URL followed by
                ' "StockReturn/XYZ/ytd/ytd/change".
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/ytd/ytd/change"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-to-date counterpart of ChangeYTD, ending in "/mtd/mtd/change".
        ''' </summary>
        Public Shared Function ChangeMTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/mtd/mtd/change"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Quarter-to-date counterpart of ChangeYTD, ending in "/qtd/qtd/change".
        ''' </summary>
        Public Shared Function ChangeQTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/qtd/qtd/change"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Week-to-date counterpart of ChangeYTD, ending in "/wtd/wtd/change".
        ''' </summary>
        Public Shared Function ChangeWTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/wtd/wtd/change"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same as ChangeYTD except that the path ends in "/changePercent" rather than "/change".
        ''' </summary>
        Public Shared Function ChangePercentYTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/ytd/ytd/changePercent"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Month-to-date counterpart of ChangePercentYTD, ending in "/mtd/mtd/changePercent".
        ''' </summary>
        Public Shared Function ChangePercentMTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/mtd/mtd/changePercent"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Quarter-to-date counterpart of ChangePercentYTD, ending in "/qtd/qtd/changePercent".
        ''' </summary>
        Public Shared Function ChangePercentQTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/qtd/qtd/changePercent"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Week-to-date counterpart of ChangePercentYTD, ending in "/wtd/wtd/changePercent".
        ''' </summary>
        Public Shared Function ChangePercentWTD(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            Dim orequest As WebClient = New WebClient()
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As String
                Dim url As String
                url = publicvars.mainurlforapisetting & "StockReturn/" & Symbol.Trim() & "/wtd/wtd/changePercent"
                returnValue = CStr(WebClientAlternative_string(url, True, True))
                Return GeneralFunctions.FormatResult(returnValue)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Standard deviation of historical returns through mxls_db_query rather than the
        ''' StockReturn URL. The six volatility functions differ only in the window string passed
        ''' last: "7" here, then "15", "30", "90", "180" and "270".
        ''' </summary>
        Public Shared Function StockVolatilitySevenDays(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                ' The window is passed as a string, and the query result stays an Object so
                ' FormatResult receives it unconverted.
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "7")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same query as StockVolatilitySevenDays with window "15".
        ''' </summary>
        Public Shared Function StockVolatilityFifteenDays(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "15")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same query as StockVolatilitySevenDays with window "30".
        ''' </summary>
        Public Shared Function StockVolatilityThirtyDays(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "30")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same query as StockVolatilitySevenDays with window "90".
        ''' </summary>
        Public Shared Function StockVolatilityThreeMonths(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "90")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same query as StockVolatilitySevenDays with window "180".
        ''' </summary>
        Public Shared Function StockVolatilitySixMonths(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "180")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function

        ''' <summary>
        ''' Same query as StockVolatilitySevenDays with window "270", the longest of the six.
        ''' </summary>
        Public Shared Function StockVolatilityNineMonths(Symbol As String) As Object
            If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
            If Licensing.IsLicenseValid() <> True Then Return msg
            Try
                Dim returnValue As Object = mxls_db_query("Historical", Symbol.Trim(), "returns", "standarddeviation", "270")
                Return GeneralFunctions.FormatResult(returnValue)
            Catch
                Return "NA"
            End Try
        End Function
    End Class

End Class

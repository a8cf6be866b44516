Imports System.Data.SqlClient
Imports System.Net.Http
Imports Microsoft.Office.Interop
Imports System.Net
Imports System.Runtime.Caching
Imports System.Runtime.InteropServices.ComTypes
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports NorriRia.Common
Imports NorriRia.Forms
Imports Newtonsoft
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports TicTacTec.TA.Library
Imports Tweetinvi

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Fetches the DaysLow value for a currency pair from the API and returns the formatted
        ''' text, msg when the license check fails, or "NA" when the request throws.
        ''' </summary>
        Public Shared Function Fx_DaysLow(Source As String, Target As String) As Object
            Dim client As New WebClient

            ' The license check runs before any request is made, so an unlicensed caller gets msg
            ' and no network traffic happens.
            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If

            Dim result As String
            Dim CountryCode As String = ""
            Dim fromcurrencycode As String = Source
            Dim tocurrencycode As String = Target
            ' The two codes are joined with no separator, so Source "EUR" and Target "USD" give
            ' "EURUSD" and the path ".../get_currency/EURUSD/DaysLow".
            Dim pair As String = fromcurrencycode + tocurrencycode
            Dim lastravail As Double = 0
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_currency/" & pair & "/DaysLow", True, True)
            Catch ex As Exception
                ' Any failure in the fetch comes back to the cell as the text "NA", not as an
                ' Excel error value.
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Uses the same flow as Fx_DaysLow but requests the "/Bid" field of the pair.
        ''' </summary>
        Public Shared Function Fx_Bid(Source As String, Target As String) As Object
            Dim client As New WebClient

            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If

            Dim result As String
            Dim CountryCode As String = ""
            Dim fromcurrencycode As String = Source
            Dim tocurrencycode As String = Target

            Dim pair As String = fromcurrencycode + tocurrencycode

            Dim lastravail As Double = 0
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_currency/" & pair & "/Bid", True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Resets the QuoteMedia feed and then starts streaming. The order matters: all RTD
        ''' subscriptions are dropped and the stream fields refreshed before StartStreaming runs.
        ''' Returns "Done" once every step has finished, and has no handler, so an exception in any
        ''' step propagates.
        ''' </summary>
        Public Shared Function StreamingOn()

            publicvars.QuoteMedia.RTDUnsubscribeAll()
            ExcelHelper.RefreshStreamFields()

            publicvars.QuoteMedia.StartStreaming()


            ' The mode flag is saved through My.Settings.Save, so it persists as a user setting
            ' after Excel closes.
            My.Settings.qm_rtd_mode = True
            My.Settings.Save()
            Return "Done"
        End Function

        ''' <summary>
        ''' Fetches the exchange rate for the pair and multiplies it by Number. Because the result
        ''' is assigned to the function name, that assignment is the value returned when no Return
        ''' statement runs.
        ''' </summary>
        Public Shared Function Fx_Convert(Number As Double, Source As String, Target As String) As Object
            Dim client As New WebClient

            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If

            Dim result As String
            Dim CountryCode As String = ""
            Dim fromcurrencycode As String = Source
            Dim tocurrencycode As String = Target

            Dim pair As String = fromcurrencycode + tocurrencycode
            Dim lastravail As Double = 0
            Try
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "get_currency/" & pair & "/Rate", True, True)
            Catch ex As Exception
                Return "NA"
            End Try


            Fx_Convert = GeneralFunctions.FormatResult(result)
            ' Only a numeric rate is multiplied. For example, Number 100 with a rate of "1.08"
            ' gives 108. Any non-numeric text, such as a message from FormatResult, is handed back
            ' unchanged.
            If IsNumeric(Fx_Convert) = True Then
                Fx_Convert = Number * CDbl(Fx_Convert)
                If IsError(Fx_Convert) = True Then Fx_Convert = "NA"
            Else
                Return Fx_Convert
            End If
        End Function

        REM =PreviousEarningsReportTime("UAL")
        Public Shared Function PreviousEarningsReportTime(Symbol As String) As Object
            ' The symbol is validated before the license check, so a rejected symbol yields "NA"
            ' even for an unlicensed user.
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim client As New WebClient
            Dim result As String

            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If

            Try
                ' The symbol is trimmed for the URL only; CheckSymbol above receives the untrimmed
                ' text.
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "previousEarningsReportTime/" & Symbol.Trim(), True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(result)
        End Function

        REM =PreviousEarningsReportDate("UAL", 2)
        Public Shared Function PreviousEarningsReportDate(Symbol As String, Optional Number As Integer = 2) As Object
            If ExcelHelper.CheckSymbol(Symbol) = False Then
                Return "NA"
            End If

            Dim client As New WebClient
            Dim result As String

            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If

            Try
                ' Number becomes the last path segment. For example, ("UAL", 2) requests
                ' "previousEarningsReportDate/UAL/2".
                result = WebClientAlternative_string(publicvars.mainurlforapisetting & "previousEarningsReportDate/" & Symbol.Trim() & "/" & Number, True, True)
            Catch ex As Exception
                Return "NA"
            End Try

            Return GeneralFunctions.FormatResult(result)
        End Function

        ''' <summary>
        ''' Empties publicvars.BarchartDataTable, the same table that Barchart_UnsubscribeAll
        ''' clears, and returns a confirmation string for the cell.
        ''' </summary>
        Public Shared Function ClearBarChartCache() As Object
            publicvars.BarchartDataTable.Clear()
            Return "Barchart Cache Cleared"
        End Function

        '###################################################################################################
        '-----------------------------------------------------BARCHART--------------------------------------------

        Public Shared Function barchart_Ask(symbol As String, Optional FormatTick As Object = "format") As Object
            ' FormatTick is passed straight through, so the caller decides how GetBarChartValue
            ' formats the value. The other wrappers in this family that lack the parameter always
            ' pass "format".
            Return Barchart.GetBarChartValue(symbol, "ASK", FormatTick)
        End Function

        Public Shared Function barchart_AskSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "ASKSIZE", FormatTick)
        End Function

        Public Shared Function barchart_Bid(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "BID", FormatTick)
        End Function

        Public Shared Function barchart_BidSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "BIDSIZE", FormatTick)
        End Function

        Public Shared Function barchart_Change(symbol As String, Optional FormatTick As Object = "format") As Object

            ' Both fields are requested with "format" whatever FormatTick holds.
            Dim Previous = Barchart.GetBarChartValue(symbol, "PREVIOUS", "format")
            Dim Last = Barchart.GetBarChartValue(symbol, "LAST", "format")
            ' A difference is returned only when both fields are numeric. For example, Previous 50
            ' and Last 52.5 give 2.5. Otherwise Nothing is returned. The subtraction is late-bound
            ' on Object values.
            If IsNumeric(Previous) AndAlso IsNumeric(Last) Then
                Return Last - Previous
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function barchart_Exchange(symbol As String) As String
            Return Barchart.GetBarChartValue(symbol, "EXCHANGE", "format")
        End Function

        Public Shared Function barchart_Last(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "LAST", FormatTick)
        End Function

        Public Shared Function barchart_Permission(symbol As String) As String
            ' This returns the CHANGE field from GetBarChartValue, the same field name that
            ' rt_Permission requests.
            Return Barchart.GetBarChartValue(symbol, "CHANGE", "format")
        End Function

        Public Shared Function barchart_time_stamp(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "TIMESTAMP", "format")
        End Function

        Public Shared Function barchart_LastSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "LASTSIZE", FormatTick)
        End Function

        Public Shared Function barchart_Open(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPEN", "format")
        End Function

        Public Shared Function barchart_High(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "HIGH", "format")
        End Function

        Public Shared Function barchart_Low(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LOW", "format")
        End Function

        Public Shared Function barchart_Close(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "CLOSE", "format")
        End Function

        Public Shared Function barchart_Volume(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "VOLUME", "format")
        End Function

        Public Shared Function barchart_Open_Interest(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENINTEREST", "format")
        End Function

        Public Shared Function barchart_Last_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LASTPREVIOUS", "format")
        End Function

        Public Shared Function barchart_Open_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENPREVIOUS", "format")
        End Function

        Public Shared Function barchart_High_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "HIGHPREVIOUS", "format")
        End Function

        Public Shared Function barchart_Low_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LOWPREVIOUS", "format")
        End Function

        Public Shared Function barchart_Close_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "CLOSEPREVIOUS", "format")
        End Function

        Public Shared Function barchart_PercentChange(symbol As String) As Object
            Dim Previous = Barchart.GetBarChartValue(symbol, "PREVIOUS", "format")
            Dim Last = Barchart.GetBarChartValue(symbol, "LAST", "format")
            If IsNumeric(Previous) AndAlso IsNumeric(Last) Then
                ' The result is a fraction, not a percentage. For example, Previous 50 and Last
                ' 52.5 give (52.5 - 50) / 50 = 0.05. A non-numeric field on either side gives
                ' Nothing.
                Return (Last - Previous) / Previous
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function barchart_Volume_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "VOLUMEPREVIOUS", "format")
        End Function

        Public Shared Function barchart_Open_Interest_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENINTERESTPREVIOUS", "format")
        End Function

        Public Shared Function barchart_timestamp_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "TIMESTAMPPREVIOUS", "format")
        End Function

        '############################################################################################################
        '-------------------------------------------- REAL TIME UPDATE-----------------------------------------
        Public Shared Function rt_Ask(symbol As String, Optional FormatTick As Object = "format") As Object
            ' The rt_ functions mirror the barchart_ functions one for one, with the same field
            ' names and the same FormatTick handling, so a change to one family usually needs the
            ' same change in the other.
            Return Barchart.GetBarChartValue(symbol, "ASK", FormatTick)
        End Function

        Public Shared Function rt_AskSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "ASKSIZE", FormatTick)
        End Function

        Public Shared Function rt_Bid(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "BID", FormatTick)
        End Function

        Public Shared Function rt_BidSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "BIDSIZE", FormatTick)
        End Function

        Public Shared Function rt_Change(symbol As String, Optional FormatTick As Object = "format") As Object

            Dim Previous = Barchart.GetBarChartValue(symbol, "PREVIOUS", "format")
            Dim Last = Barchart.GetBarChartValue(symbol, "LAST", "format")

            If IsNumeric(Previous) AndAlso IsNumeric(Last) Then
                ' Same derivation as barchart_Change: LAST minus PREVIOUS when both are numeric,
                ' Nothing otherwise.
                Return Last - Previous
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function rt_Exchange(symbol As String) As String
            Return Barchart.GetBarChartValue(symbol, "EXCHANGE", "format")
        End Function

        Public Shared Function rt_Last(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "LAST", FormatTick)
        End Function

        Public Shared Function rt_Permission(symbol As String) As String
            Return Barchart.GetBarChartValue(symbol, "CHANGE", "format")
        End Function

        Public Shared Function rt_time_stamp(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "TIMESTAMP", "format")
        End Function

        Public Shared Function rt_LastSize(symbol As String, Optional FormatTick As Object = "format") As Object
            Return Barchart.GetBarChartValue(symbol, "LASTSIZE", FormatTick)
        End Function

        Public Shared Function rt_Open(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPEN", "format")
        End Function

        Public Shared Function rt_High(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "HIGH", "format")
        End Function

        Public Shared Function rt_Low(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LOW", "format")
        End Function

        Public Shared Function rt_Close(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "CLOSE", "format")
        End Function

        Public Shared Function rt_Volume(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "VOLUME", "format")
        End Function

        Public Shared Function rt_Open_Interest(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENINTEREST", "format")
        End Function

        Public Shared Function rt_Last_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LASTPREVIOUS", "format")
        End Function

        Public Shared Function rt_Open_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENPREVIOUS", "format")
        End Function

        Public Shared Function rt_High_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "HIGHPREVIOUS", "format")
        End Function

        Public Shared Function rt_Low_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "LOWPREVIOUS", "format")
        End Function

        Public Shared Function rt_Close_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "CLOSEPREVIOUS", "format")
        End Function

        Public Shared Function rt_PercentChange(symbol As String) As Object
            Dim Previous = Barchart.GetBarChartValue(symbol, "PREVIOUS", "format")
            Dim Last = Barchart.GetBarChartValue(symbol, "LAST", "format")
            If IsNumeric(Previous) AndAlso IsNumeric(Last) Then
                ' Same derivation as barchart_PercentChange, giving a fraction of PREVIOUS.
                Return (Last - Previous) / Previous
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function rt_Volume_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "VOLUMEPREVIOUS", "format")
        End Function

        Public Shared Function rt_Open_Interest_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "OPENINTERESTPREVIOUS", "format")
        End Function

        Public Shared Function rt_timestamp_Previous_Session(symbol As String) As Object
            Return Barchart.GetBarChartValue(symbol, "TIMESTAMPPREVIOUS", "format")
        End Function

        '############################################################################################################

        Public Shared Function GetCallerAddress() As Object
            ' Returns a late-bound worksheet Cells object for the top-left cell of the range that
            ' called the current worksheet function, or Nothing when there is no cell caller or
            ' any step throws. It rebuilds the workbook and sheet from the caller's sheet name and
            ' then indexes into Excel's Workbooks collection.
            Try
                ' When the caller is not a cell reference, for example a call made from code
                ' rather than from a formula, TryCast yields Nothing and the function returns
                ' Nothing.
                Dim firstCellRef As ADXExcelRef = TryCast(_Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Caller), ADXExcelRef)
                If firstCellRef Is Nothing Then
                    Return Nothing
                End If
                ' SheetNm returns text of the form "[Book]Sheet", which is split below into the
                ' workbook and sheet names.
                Dim address = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.SheetNm, firstCellRef).ToString()

                ' ADXExcelRef coordinates are zero-based, while Excel's Cells indexer is
                ' one-based, hence the + 1 on every coordinate.
                Dim nRow1 = firstCellRef.RowFirst + 1
                Dim nRow2 = firstCellRef.RowLast + 1
                Dim nCol1 = firstCellRef.ColumnFirst + 1
                Dim nCol2 = firstCellRef.ColumnLast + 1
                ' The flag is True only when the reference is a single cell, meaning the first and
                ' last rows match and the first and last columns match.
                Dim isrectangle As Boolean = nRow1 = nRow2 AndAlso nCol1 = nCol2
                Dim Qaddress As String = ""

                ' A single cell at row 5, column 3 gives "5-3". A multi-cell caller extends this
                ' to something like "5-3:R7C4".
                Qaddress = nRow1.ToString & "-" & nCol1.ToString
                If Not isrectangle Then
                    Qaddress = Qaddress & ":R" & nRow2.ToString & "C" & nCol2.ToString
                End If

                ' The row and column are parsed back out of Qaddress, and both parses take only
                ' the top-left pair. For example, "5-3:R7C4" gives row 5 and col 3.
                Dim row As Integer = Qaddress.Split("-")(0)
                Dim col As Integer = Qaddress.Split(":")(0).Split("-")(1)

                Dim formula As String = address
                ' For "[Book1.xlsx]Sheet1", fullAddress becomes "Book1.xlsx" and sheetName becomes
                ' "Sheet1".
                Dim fullAddress As String = formula.Split("]")(0).Replace("[", "")
                Dim sheetName As String = formula.Split("]")(1)

                Dim cell = AddinModule.CurrentInstance.ExcelApp.Workbooks(fullAddress).Sheets(sheetName)
                Return cell.cells(row, col)


            Catch ex As Exception
                ' Failures are logged and turned into Nothing. Callers that go on to use .offset
                ' on the result will then throw inside their own handlers.
                Logging.LogMessageToFile(ex, Nothing)
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' Downloads URL as a string with the proxy set to Nothing, so no proxy is used. A
        ''' WebException is swallowed and yields an empty string, while other exception types
        ''' propagate to the caller.
        ''' </summary>
        Private Shared Function OpenURL(ByVal URL As String) As String

            Dim xmlFile As String = ""

            Try

                Dim client As New WebClient()
                client.Proxy = Nothing
                xmlFile = client.DownloadString(URL)


            Catch exc As WebException
            End Try


            Return xmlFile

        End Function

        'REAL TIME
        '=BarChart_Subscribed_Symbols()
        '=Barchart_Unsubscribe_Symbol(symbol)
        '=Barchart_UnsubscribeAll()
        Public Shared Function BarChart_Subscribed_Symbols() As String
            ' Returns whatever list text Barchart.BarChartCleanSymbolList produces.
            ' Barchart_UnsubscribeAll treats an empty string as meaning nothing is subscribed.
            Return Barchart.BarChartCleanSymbolList()
        End Function

        Public Shared Function Barchart_Unsubscribe_Symbol(symbol As String) As String
            ' Unsubscribing a single symbol is delegated entirely to
            ' genericitems.unsubscribebarchartsymbols, and its return text goes straight to the
            ' cell.
            Return genericitems.unsubscribebarchartsymbols(symbol)
        End Function

        Public Shared Function Barchart_UnsubscribeAll() As String

            Dim symbols As String
            symbols = BarChart_Subscribed_Symbols()
            ' State is reset only when the list is non-empty. The same confirmation text is
            ' returned in either case.
            If symbols <> "" Then
                ' Three things are cleared together: the loaded-symbol string, the cached data
                ' table and the feed client's symbol list.
                Barchart.listofloadedbarchartsymbols = ""
                publicvars.BarchartDataTable.Clear()
                ' ddfClient can be Nothing, for example when no feed has been created, so its
                ' symbol list is cleared only when the client exists.
                If Barchart.ddfClient IsNot Nothing Then
                    Barchart.ddfClient.Symbols = ""
                End If
            End If

            Return "All symbols unsubscribed."

        End Function

        ''' <summary>
        ''' Turns the stored tick history for a symbol into per-second OHLC bars of the Ask price
        ''' and writes them to a sheet through put_table_in_existing_sheet. The cell shows "hi" on
        ''' success and "NA" when the symbol has no history or any step fails.
        ''' </summary>
        Public Shared Function rt_stock_data(ByVal mysymbol As String) As Object
            Dim chart As Windows.Forms.DataVisualization.Charting.Chart = Nothing
            Try

                ' The symbol must already have an entry in publicvars.SymbolQuoteDicHistory.
                ' Nothing is fetched here; only history collected elsewhere is used.
                If Not IsNothing(mysymbol) AndAlso publicvars.SymbolQuoteDicHistory.ContainsKey(mysymbol) Then

                    Dim dt As New System.Data.DataTable
                    chart = New Windows.Forms.DataVisualization.Charting.Chart()
                    Dim series As New Windows.Forms.DataVisualization.Charting.Series()
                    series.XAxisType = 8

                    dt.Columns.Add("Timestamp", GetType(String))
                    dt.Columns.Add("Symbol", GetType(String))
                    dt.Columns.Add("Price", GetType(Object))
                    dt.Columns.Add("Volume", GetType(Object))
                    Dim series1 As New Windows.Forms.DataVisualization.Charting.Series()
                    ' Add values to one series
                    For Each data As KeyValuePair(Of String, Object) In publicvars.SymbolQuoteDicHistory(mysymbol)

                        dt.Rows.Add(data.Key, data.Value.symbol, data.Value.Ask, data.Value.Bid)
                        ' Each point's X value is the tick TimeStamp as an OLE Automation date,
                        ' and its Y value is the Ask price.
                        series.Points.AddXY(data.Value.TimeStamp.ToOADate, data.Value.Ask)

                    Next

                    chart.Series.Add(series)
                    ' Points are sorted by X before grouping so that the per-second buckets see
                    ' ticks in time order.
                    series.Sort(Windows.Forms.DataVisualization.Charting.PointSortOrder.Ascending, "X")
                    ' The "HiLoOpCl" formula with a 1-second interval replaces the series points
                    ' with one point per second, carrying the high, low, open and close of the Ask
                    ' values in that second.
                    chart.DataManipulator.Group("HiLoOpCl", 1, Windows.Forms.DataVisualization.Charting.IntervalType.Seconds, series)


                    Dim ds As DataSet
                    ' ExportSeriesValues puts the grouped series into a DataSet. Only its first
                    ' table is written to the sheet.
                    ds = chart.DataManipulator.ExportSeriesValues()
                    AddinModule.CurrentInstance.put_table_in_existing_sheet(ds.Tables(0), False)
                    Return "hi"
                Else
                    Return "NA"
                End If
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "NA"
            Finally
                ' The chart is disposed in Finally, so it is released on success, on the "NA" path
                ' and after a logged exception.
                If chart IsNot Nothing Then chart.Dispose()
            End Try


        End Function

        '-------------------------------------------------------
        '   TECHNICAL ANALYSIS (TA)
        '   Note: Best practice is null-check function arguments and either return null or throw an ArgumentNullException

        Public Shared Function CommodityChannelIndex(input As Object, Optional timePeriod As Integer = 14) As Object

            ' Computes the Commodity Channel Index through
            ' AddinModule.CurrentInstance.CommodityChannelIndex and writes each value into the
            ' cells below the calling cell. The calling cell itself receives a label string, or
            ' "Please check your input." on failure.
            Dim data As Object(,) = Nothing

            ' For an Integer, Nothing compares equal to 0, so a timePeriod of 0 falls back to 14.
            If (timePeriod = Nothing) Then timePeriod = 14
            Try
                ' String input is treated as a symbol. Its rows come from the QuoteMedia request,
                ' and the open, low, high and prevclose columns are copied into a four-column
                ' array. Any value that cannot be converted becomes 0.0.
                If (TypeOf input Is String) Then
                    Dim tmpTable As DataTable = CType(publicvars.QuoteMedia.RequestListVBAReturnDataTable("getOptionQuotes", "symbol", CStr(input), "greeks", "True", "inclExpired", Nothing, "money", "All", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing), DataTable)
                    data = New Object(tmpTable.Rows.Count - 1, 3) {}
                    For row As Integer = 0 To tmpTable.Rows.Count - 1
                        Dim dr As DataRow = tmpTable.Rows(row)
                        data(row, 0) = ObjectConverter.TryCastToDouble(dr("open"), 0.0)
                        data(row, 1) = ObjectConverter.TryCastToDouble(dr("low"), 0.0)
                        data(row, 2) = ObjectConverter.TryCastToDouble(dr("high"), 0.0)
                        data(row, 3) = ObjectConverter.TryCastToDouble(dr("prevclose"), 0.0)
                    Next
                ElseIf (TypeOf input Is Object(,)) Then
                    ' A worksheet range arrives as an Object(,) and is used as is. Input of any
                    ' other type leaves data as Nothing.
                    data = CType(input, Object(,))
                End If

                ' The caller cell is resolved before computing, because the results are written
                ' relative to it.
                Dim retValue As Object = GetCallerAddress()
                Dim ret As Object = AddinModule.CurrentInstance.CommodityChannelIndex(data, timePeriod, True)

                Dim len As Integer = CType(ret, Double()).GetLength(0)
                ' Result i goes into the cell i rows below the caller. For example, three values
                ' fill offsets 1, 2 and 3, and the caller cell is left for the returned label.
                For i As Integer = 1 To len Step 1
                    retValue.offset(i, 0).value = CType(ret, Double())(i - 1)
                Next

                Return "Commodity Channel Index"
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                Return "Please check your input."
            End Try
        End Function


        '--------------------------------------------------BARCHART------------------------------------------------------

        Public Shared Function Barchart_Option_Open(symbol As String) As Object
            ' Reads the "open" field of a stored Barchart option record for symbol. This requires
            ' a valid license and requires the underlying symbol to be in a loaded stock list.
            If Licensing.IsLicenseValid = True Then

            Else
                Return msg
            End If
            ' StockLocation returning 0 is taken to mean the underlying symbol is not in any
            ' loaded list, which produces the instruction message instead of a value.
            Dim symbolLocation As Integer = StockLocation(genericitems.underlyingsymbol(symbol))
            If symbolLocation = 0 Then
                Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."
            End If
            Try
                ' The dictionary is reloaded from barchartoptionsdata.bin in the temp folder on
                ' every call, replacing publicvars.barchartoptiondict each time.
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() & "\barchartoptionsdata.bin")
                Dim s As String = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)
                Dim json As JObject = JObject.Parse(s)
                ' The stored value must be a JSON object. A missing "open" token or unparsable
                ' text throws, and the handler turns that into "NA".
                Return GeneralFunctions.FormatResult(json.SelectToken("open").ToString)
            Catch ex As Exception
                Return "NA"
            End Try
        End Function

    End Class
End Class

' Shared helpers for an Excel add-in that turn selected cells and table headers into "+"-joined
' ticker lists, colour ticking cells, export ranges to CSV, decorate and copy charts, and serve
' streaming quotes. Selection readers such as CleanListOfStocks feed NumberOfUniqueSymbols, which
' MakeReadyMadeChart uses to decide whether the chart form may open. NewQuoteHandlerxll fills two
' shared stores: a latest-quote dictionary and a per-symbol MemoryCache keyed by timestamp.
' IndicatorValue reads back from that cache, so quotes for a symbol must arrive before it can
' return a number. Excel is reached through AddinModule.CurrentInstance.ExcelApp, and several
' routines switch DisplayAlerts off around workbook actions.
Imports System.Text.RegularExpressions
Imports Excel = Microsoft.Office.Interop.Excel

Module genericitems
#Region "addins VB macros"

    ''' <summary>
    ''' Turns an FX symbol into caret form by removing the first marker found, checked in the order
    ''' "/", "^", "=X", "=x", then prefixing "^". For example, "EUR/USD" and "EURUSD=X" both become
    ''' "^EURUSD". A symbol with none of these markers comes back unchanged.
    ''' </summary>
    Public Function CoreFXPair(ByVal Symbol As String) As String
        Try
            If (Symbol.Contains("/")) Then
                Symbol = Symbol.Replace("/", "")
                CoreFXPair = "^" & Symbol
                Exit Function
            End If
            If (Symbol.Contains("^")) Then
                Symbol = Symbol.Replace("^", "")
                CoreFXPair = "^" & Symbol
                Exit Function
            End If
            If (Symbol.Contains("=X")) Then
                Symbol = Symbol.Replace("=X", "")
                CoreFXPair = "^" & Symbol
                Exit Function
            End If
            If (Symbol.Contains("=x")) Then
                Symbol = Symbol.Replace("=x", "")
                CoreFXPair = "^" & Symbol
                Exit Function
            End If
            Return Symbol
        Catch ex As Exception
            Return Symbol
        End Try
    End Function

    ''' <summary>
    ''' Colours a cell by the direction of a tick: a drop sets font ColorIndex 3 and a rise sets 10.
    ''' An equal value leaves the colour as it was. The cell is compared with its value at call
    ''' time, so this must run before the new value is written. A failed read counts as 0, and a
    ''' caller that is not a Range does nothing.
    ''' </summary>
    Sub DoFormatTicks(ByVal callerAddress, ByVal newValue)
        If TypeOf callerAddress Is Excel.Range Then
            Dim myRange As Excel.Range = callerAddress
            Dim myCurrent As Object
            Try
                myCurrent = myRange.Value()
            Catch ex As Exception
                myCurrent = 0
            End Try
            If IsNumeric(newValue) And IsNumeric(myCurrent) Then
                ' Colouring is done only when the formatticks setting is on; both values must also
                ' be numeric.
                If My.Settings.formatticks = True Then
                    If CDbl(newValue) < CDbl(myCurrent) Then
                        myRange.Font.ColorIndex = 3
                    ElseIf CDbl(newValue) > CDbl(myCurrent) Then
                        myRange.Font.ColorIndex = 10
                    End If
                End If
            End If
        Else
        End If
    End Sub
#End Region

#Region "addins Global CS functions"
    ''' <summary>
    ''' Writes the message to debug output and returns "NA", so a calling cell shows a placeholder
    ''' rather than an error.
    ''' </summary>
    Function givemessage(ByVal mymessage As String) As Object
        Debug.WriteLine(mymessage)
        Return "NA"

    End Function

    Function stocklistinloadedsymbols() As Integer
        Dim line As Integer = CType("", Integer)
        ' The file name is built from the temp folder plus the LoadedSymbolsList setting, so each
        ' saved list has its own file.
        Dim pathtofile As String = NorriRia.AddinModule.GetTempFolder() & "\stk_lst" & My.Settings.LoadedSymbolsList & ".txt"
        Dim objReader As New System.IO.StreamReader(pathtofile)
        Dim i As Integer = 0
        Do While objReader.Peek() <> -1
            line = line & objReader.ReadLine()
        Loop
        objReader.Close()
        objReader.Dispose()
        stocklistinloadedsymbols = line
    End Function

    Public Function underlyingsymbol(ByVal optionsymbol) As String
        If optionsymbol Is Nothing Then Return ""
        Dim pattern As String = "^[a-zA-Z]*$"
        ' Keeps the leading run of letters and spaces. For example, "AAPL 230120C00150000" gives
        ' "AAPL " with the trailing space. A symbol that starts with a digit gives an empty
        ' string.
        Return Regex.Match(optionsymbol.ToString, "^[A-Za-z ]+").ToString()

    End Function

    Sub CurrentRegiontoTempCSV(ByVal fileName As String)
        Dim exApp As Excel._Application
        exApp = AddinModule.CurrentInstance.ExcelApp
        Dim strTempPath As String = System.IO.Path.GetTempPath()
        Try
            ' An existing file is deleted first so that SaveAs does not stop on an overwrite
            ' prompt.
            If System.IO.File.Exists(strTempPath & fileName) Then
                System.IO.File.Delete(strTempPath & fileName)
            End If

            exApp.ActiveCell.CurrentRegion.Copy()

            exApp.Workbooks.Add()
            exApp.ActiveSheet.Paste()
            ' The pasted region lands in the new workbook because Workbooks.Add makes it active.
            exApp.ActiveWorkbook.SaveAs(strTempPath & fileName, Excel.XlFileFormat.xlCSV)
            ' Alerts are off only while the CSV workbook is closed, which suppresses Excel's save
            ' and format prompt. Any error in the export is swallowed without a message.
            exApp.DisplayAlerts = False
            exApp.ActiveWorkbook.Close()
            exApp.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The settings below all address Annotations(0), so the logo is only styled correctly when it
    ''' is the chart's first annotation.
    ''' </summary>
    Sub AddChartLogo(chartControl As DevExpress.XtraCharts.ChartControl)
        chartControl.Annotations.AddImageAnnotation("Logo", My.Resources.norriRia_logoNew)
        chartControl.Annotations(0).Height = 35
        chartControl.Annotations(0).Width = 102
        chartControl.Annotations(0).Padding.Top = 13
        chartControl.Annotations(0).BackColor = Color.Transparent
        chartControl.Annotations(0).RuntimeMoving = False
        chartControl.Annotations(0).RuntimeResizing = False
        chartControl.Annotations(0).Border.Visibility = DevExpress.Utils.DefaultBoolean.False
        chartControl.Annotations(0).ConnectorStyle = CType(0, DevExpress.XtraCharts.AnnotationConnectorStyle)
        chartControl.Annotations(0).ShapeKind = CType(0, DevExpress.XtraCharts.ShapeKind)
        chartControl.Annotations(0).Visible = True
        ' The cast needs the annotation's ShapePosition to be a FreePosition; otherwise this line
        ' throws.
        CType(chartControl.Annotations(0).ShapePosition, DevExpress.XtraCharts.FreePosition).DockCorner = CType(0, DevExpress.XtraCharts.DockCorner)
    End Sub

    Sub CopyChartControlToClipboard(chartControl As DevExpress.XtraCharts.ChartControl)
        ' The chart is rendered to a PNG image first. Only the clipboard step is guarded, and its
        ' failure shows a message.
        Dim img As Image = AddinModule.CurrentInstance.GetChartImage(chartControl, System.Drawing.Imaging.ImageFormat.Png)
        Try
            Clipboard.SetImage(img)
        Catch ex As Exception
            MsgBox("Could not copy to clipboard.")
        End Try

    End Sub

    Function SymbolsInTableRange(myRange As String) As String
        Dim symbols As String = ""
        Dim exApp As Excel._Application
        exApp = AddinModule.CurrentInstance.ExcelApp
        ' Walks the first row of the range and skips the "Date" header. Each other header adds the
        ' text before its first "-", giving a leading "+". For example, "Date", "AAPL-Close",
        ' "MSFT-Close" give "+AAPL+MSFT". Repeats are kept, and headers that fail to split are
        ' skipped.
        For Each Cell In exApp.Range(myRange).Rows(1)
            If Cell.Value <> "Date" Then
                Try

                    symbols = symbols & "+" & Regex.Split(Cell.value, "-")(0)
                Catch ex As Exception
                End Try

            End If
        Next
        Return symbols

    End Function

    ''' <summary>
    ''' The range counts as a symbol table only when its first cell is "Date" and its second header
    ''' contains "-". Any other shape, or any error, returns "None".
    ''' </summary>
    Function SymbolsInTable(ByRef tableRange As Excel.Range) As String
        Try
            Dim symbols As String = ""
            If tableRange.Cells(1).Value <> "Date" Then
                SymbolsInTable = "None"
                Exit Function
            End If

            Try

                If InStr(tableRange.Cells(1, 2).Value, "-") < 1 Then
                    SymbolsInTable = "None"
                    Exit Function
                End If
            Catch ex As Exception
                SymbolsInTable = "None"
                Exit Function
            End Try

            Dim colcount As Integer = 0
            For Each Cell In tableRange.Rows(1).cells
                If Cell.Value <> "Date" Then
                    Try
                        symbols = symbols & "+" & Cell.Value.split("-")(0)
                    Catch ex As Exception
                        SymbolsInTable = "None"
                        Exit Function
                    End Try
                    colcount = colcount + 1
                End If
            Next
            ' Drops the leading "+" before splitting, so no empty symbol enters the distinct set.
            symbols = Strings.Right(symbols, Len(symbols) - 1)
            ' Removes repeated prefixes. For example, headers "Date", "AAPL-Open", "AAPL-Close",
            ' "MSFT-Close" end as "AAPL+MSFT", rejoined without a leading "+".
            Dim Result = symbols.Split("+").Distinct()
            Dim strsymbols = Result.ToArray
            symbols = ""

            For Each sSym As String In strsymbols
                symbols = symbols & "+" & sSym
            Next
            symbols = Strings.Right(symbols, Len(symbols) - 1)
            SymbolsInTable = symbols
        Catch ex As Exception
            SymbolsInTable = "None"
        End Try

    End Function

    ''' <summary>
    ''' Counts the pieces between separators without removing repeats, so "A+B+A" gives 3. An empty
    ''' string gives 0, text with no separator gives 1, and an error also gives 1.
    ''' </summary>
    Public Function NumberOfUniqueSymbols(ListOfStocks As String, Optional separator As String = "+") As Integer
        If ListOfStocks = "" Then Return 0
        Try
            If ListOfStocks.Contains(separator) Then
                Return ListOfStocks.Split(separator).Length
            Else
                Return 1
            End If
        Catch ex As Exception
            Return 1
        End Try

    End Function

    Sub MakeReadyMadeChart(ChartTypeCode As Integer)
        ' The license check comes before anything touches the selection or Excel state.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        Dim enablechartbutton As Boolean = True
        Dim numbersymbols As Integer = NumberOfUniqueSymbols(CleanListOfStocks())
        ' Only selections of 1 to 10 symbols go on to the chart form.
        If numbersymbols > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            Exit Sub
        End If
        If numbersymbols = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If
        AddinModule.CurrentInstance.ExcelApp.DisplayAlerts = False
        ' Clears Excel's copy mode. Alerts stay off until Finally, which restores them even if
        ' creating the form throws.
        AddinModule.CurrentInstance.ExcelApp.CutCopyMode = False
        Try
            Dim myform As New frm_line_chart
            ' The chart type goes into the shared chart_Type_Val before the form is shown. Show is
            ' modeless, so Finally runs as soon as the form appears.
            chart_Type_Val = ChartTypeCode
            myform.Show()

        Catch ex As Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol")
        Finally
            AddinModule.CurrentInstance.ExcelApp.DisplayAlerts = True
        End Try
    End Sub

    ''' <summary>
    ''' Joins the selection's non-numeric, non-blank cells shorter than 25 characters, upper-cased,
    ''' with "+". For example, "aapl", 12.5, a blank cell and "msft" give "AAPL+MSFT". Any error
    ''' returns an empty string.
    ''' </summary>
    Public Function CleanListOfStocks() As String
        Try
            CleanListOfStocks = ""
            For Each Cell In AddinModule.CurrentInstance.ExcelApp.Selection
                If Not IsNumeric(Cell.value) Then
                    If Cell.text <> "" Then

                        If Len(Cell.value) < 25 Then
                            CleanListOfStocks = CleanListOfStocks & "+" & Cell.value.ToUpper
                        End If
                    End If
                End If
8:
            Next
            If CleanListOfStocks <> "" Then
                ' Mid from position 2 removes the leading "+" left by the loop.
                CleanListOfStocks = Mid(CleanListOfStocks, 2, Len(CleanListOfStocks))
            End If
        Catch ex As Exception
            CleanListOfStocks = ""
        End Try

    End Function

    ''' <summary>
    ''' Same filter as CleanListOfStocks, but with a 12-character limit, and the symbols come back
    ''' as a list. On an error the exception is logged and the symbols gathered so far are returned.
    ''' </summary>
    Public Function GetListOfStocksFromSelection() As List(Of String)
        Dim myStringList As New List(Of String)
        Try

            For Each Cell In AddinModule.CurrentInstance.ExcelApp.Selection
                If Not IsNumeric(Cell.value) Then
                    If Not String.IsNullOrEmpty(Cell.text) Then

                        If Len(Cell.value) < 12 Then
                            myStringList.Add(Cell.value.ToUpper)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
        Return myStringList
    End Function

    Public Function RemoveSpacesFromString(symbolString As String) As String
        Try
            symbolString = symbolString.Replace(" ", "")
            ' Every space is already gone after the Replace; Trim then removes any other
            ' whitespace left at the ends, such as tabs.
            symbolString = symbolString.Trim()
            RemoveSpacesFromString = symbolString
        Catch ex As Exception
            Return symbolString
        End Try

    End Function

    ''' <summary>
    ''' Like CleanListOfStocks with an 8-character limit, followed by renaming of index symbols.
    ''' </summary>
    Public Function CleanListOfStocksIndex() As String
        CleanListOfStocksIndex = ""
        For Each Cell In AddinModule.CurrentInstance.ExcelApp.Selection
            If Not IsNumeric(Cell.value) Then
                If Cell.value <> "" Then
                    ' Values of 8 characters or more are skipped; only shorter ones (tickers)
                    ' are collected.
                    If Len(Cell.VALUE) >= 8 Then
                    Else
                        CleanListOfStocksIndex = CleanListOfStocksIndex & "+" & Cell.value.ToUpper

                    End If

                End If
            End If
        Next
        If CleanListOfStocksIndex <> "" Then
            CleanListOfStocksIndex = Mid(CleanListOfStocksIndex, 2, Len(CleanListOfStocksIndex))
        End If
        ' In these patterns "^" anchors to the start of the joined string, so only a leading GSPC,
        ' IXIC or DJI is renamed. For example, "GSPC+AAPL" becomes "SPX:IND+AAPL", while
        ' "AAPL+GSPC" is left as it is. The three replacements run in sequence on the upper-cased
        ' text.
        CleanListOfStocksIndex = Text.RegularExpressions.Regex.Replace(CleanListOfStocksIndex, "^GSPC", "SPX:IND")
        CleanListOfStocksIndex = Text.RegularExpressions.Regex.Replace(CleanListOfStocksIndex, "^IXIC", "CCMP:IND")
        CleanListOfStocksIndex = Text.RegularExpressions.Regex.Replace(CleanListOfStocksIndex, "^DJI", "INDU:IND")
    End Function
    ''' <summary>
    ''' Assigns value to target and returns that same value, so an assignment can be used inside an
    ''' expression.
    ''' </summary>
    Public Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
        target = value
        Return value

    End Function

#End Region

    Public Sub NewQuoteHandlerxll(sender As Object, e As ddfplus.Client.NewQuoteEventArgs)

        Try
            ' Keeps only the newest quote per symbol, adding the symbol on its first quote and
            ' overwriting it after that. Errors here show a message box.
            If Not barchartquotedict.ContainsKey(e.Quote.Symbol) Then
                barchartquotedict.Add(e.Quote.Symbol, e.Quote)
            Else
                barchartquotedict(e.Quote.Symbol) = e.Quote
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Add to a dictionary of caches.. 
        Try
            ' Builds a per-symbol history in a MemoryCache keyed by quote timestamp, and a
            ' repeated timestamp replaces the stored quote. A new symbol's first entry gets the
            ' policy built from 60, and later entries get the one built from 600. Errors in this
            ' step are swallowed.
            If (SymbolQuoteDicHistory.ContainsKey(e.Quote.Symbol)) Then
                If (SymbolQuoteDicHistory(e.Quote.Symbol).Contains(e.Quote.Timestamp)) Then
                    SymbolQuoteDicHistory(e.Quote.Symbol)(e.Quote.Timestamp) = e.Quote
                Else
                    SymbolQuoteDicHistory(e.Quote.Symbol).Add(e.Quote.Timestamp, e.Quote, mycachepolicy_historical_quotes(600))
                End If
            Else
                Dim quoteHistory As New System.Runtime.Caching.MemoryCache(e.Quote.Symbol)
                quoteHistory.Add(e.Quote.Timestamp, e.Quote, mycachepolicy_historical_quotes(60))
                SymbolQuoteDicHistory.Add(e.Quote.Symbol, quoteHistory)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub NewQuoteHandlerxllOHLC(sender As Object, e As ddfplus.Client.NewQuoteEventArgs)

    End Sub

    Function listOfRandomValues(countOfNumbers As Integer) As List(Of Double)
        Dim myReturnArray As New List(Of Double)
        Dim ranNum As Integer
        Dim ranGen As New System.Random
        For i = 1 To countOfNumbers
            ' Next(1, 500) yields whole numbers from 1 to 499. A count below 1 returns an empty
            ' list.
            ranNum = ranGen.Next(1, 500)
            myReturnArray.Add(ranNum)
        Next
        Return myReturnArray
    End Function

    Function IndicatorValue(Symbol As String, IndicatorCode As String, TimePeriod As Integer) As Object
        ' A period of 0 falls back to 14.
        If TimePeriod = 0 Then
            TimePeriod = 14
        End If
        Try
            If Not IsNumeric(TimePeriod) Then
                TimePeriod = TimePeriod
            End If
        Catch ex As Exception
            Return "Time Period is not in correct format."
        End Try
        If Symbol Is Nothing Then Return "NA"
        If Not SymbolQuoteDicHistory.ContainsKey(Symbol) Then
            Return "NA"
        End If
        ' Takes TimePeriod + 1 cached quotes for the symbol. If fewer are cached, the count found
        ' is returned instead of an indicator; for example, period 14 with 9 quotes returns 9.
        Dim QuoteArray As Array = SymbolQuoteDicHistory(Symbol).Take(TimePeriod + 1).Reverse.ToArray()
        If QuoteArray.Length < TimePeriod + 1 Then Return QuoteArray.Length
        Dim LastArray(QuoteArray.GetUpperBound(0)) As Double

        For j = 0 To UBound(QuoteArray)
            Dim q As ddfplus.Quote = QuoteArray(j).Value
            ' Uses the Last price of each quote's first session as the input series.
            LastArray(j) = q.Sessions(0).Last
        Next

        Array.Reverse(LastArray)
        If IndicatorCode = "RSI" Then
            ' The result array is sized from the quote count minus the RSI lookback. With period
            ' 14 there are 15 prices, and if RsiLookback(14) is 14 the array holds one element.
            ' That single element, the latest RSI, is what is returned. Indicator codes other than
            ' "RSI" return 0.
            Dim resultArray(UBound(QuoteArray) - TicTacTec.TA.Library.Core.RsiLookback(TimePeriod)) As Double
            Dim myReturn = TicTacTec.TA.Library.Core.Rsi(0, UBound(QuoteArray), LastArray, TimePeriod, -10, -10, resultArray)
            Array.Reverse(resultArray)
            Return resultArray(0)
        End If
        Return 0
    End Function

    Function unsubscribebarchartsymbols(Symbol) As Object
        Try
            ' Acts only on a symbol that is currently subscribed. Otherwise it returns a "not
            ' subscribed" message.
            If Barchart.BarChartCleanSymbolList().Contains(Symbol) Then
                Barchart.listofloadedbarchartsymbols = _
                Barchart.listofloadedbarchartsymbols.Replace("," & Symbol.ToUpper & "=sSO", "")
                If Barchart.BarChartCleanSymbolList().Contains(Symbol) Then
                    Barchart.listofloadedbarchartsymbols = _
        Barchart.listofloadedbarchartsymbols.Replace(Symbol.ToUpper & "=s,", "")
                End If
                If Not Barchart.ddfClient Is Nothing Then
                    ' The trimmed symbol string is pushed to the feed client, but only when a
                    ' client exists.
                    Barchart.ddfClient.Symbols = Barchart.listofloadedbarchartsymbols
                End If
                Dim result() As DataRow
                ' Single quotes are doubled so the symbol stays a valid string literal in the
                ' DataTable filter. Only the first matching row is removed.
                result = BarchartDataTable.Select("SYMBOL = '" + Symbol.ToUpper.Replace("'", "''") + "'")
                If result.Length <> 0 Then
                    BarchartDataTable.Rows.Remove(result(0))
                End If

                Return "Unsubscribed " & Symbol
            End If

            Return Symbol & " is not subscribed."
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return "NA"
        End Try

    End Function

    Sub GrantAccess(fullPath As String)
    End Sub

End Module

' Builds an options screener: it gathers up to 40 ticker symbols, downloads each symbol's option
' chain with greeks, and opens a screener form on the combined rows. PerformAction drives the
' flow. GetSymbols supplies an uppercased, de-duplicated list from the current selection or from a
' dialog. AddExtentedColumns tags each chain with its underlying, last price and a bid/ask spread,
' and the per-symbol tables are merged into screenerData. AddMissingColumns then guarantees bid,
' ask and lastquotedatetime columns, and DataTypeDictDataTable records a type for every column in
' columnTypeDict before the form is shown.
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports NorriRia.Forms
Public Class RunOptionScreenerAction
    Inherits ActionBase

    ''' <summary>
    ''' Upper bound on symbols per run. GetSymbols accepts a selection only when it has fewer than
    ''' this many, while PerformAction rejects a list only when it has more, so exactly 40 typed
    ''' symbols pass but 40 selected ones lead to the dialog.
    ''' </summary>
    Const MaxNumberOfStocks = 40

    Protected Overrides Sub PerformAction()
        Dim SymbolsList As List(Of String) = GetSymbols()

        ' An empty list is the normal result of cancelling the dialog or entering nothing, so it
        ' ends quietly with no message.
        If SymbolsList Is Nothing OrElse (Not SymbolsList.Any()) Then Return

        If SymbolsList.Count > MaxNumberOfStocks Then
            MsgBox($"Maximum of {MaxNumberOfStocks} Stocks allowed per call")
            Return
        End If

        Try
            ' The table from the previous run is released before a new one is built, since
            ' screenerData outlives each call.
            If screenerData IsNot Nothing Then
                screenerData.Dispose()
            End If
            screenerData = Nothing

            ' Holds the last price of each successfully loaded symbol and is handed to the form
            ' with the merged table. Keys stay unique because GetSymbols already removed
            ' duplicates.
            Dim dictLastSymbolPrice = New Dictionary(Of String, Double)

            ' loop the list, and add each symbol (ticker) to the table
            For Each symbol As String In SymbolsList
                symbol = symbol.Trim()
                ' Each symbol has its own Try, so one failed request is logged and reported while
                ' the loop continues with the remaining symbols.
                Try
                    ' Option quotes for the symbol are requested with greeks on and expired
                    ' contracts off.
                    Dim vOptionChain = QuoteMedia.RequestListVBAReturnDataTable(
                        "getOptionQuotes",
                        "symbol",
                        symbol, "greeks", "True", "inclExpired", "False", "money", "All")

                    ' Only a table with more than one column counts as a chain. Anything else is
                    ' skipped without fetching a price or adding rows.
                    If vOptionChain.Columns.Count > 1 Then

                        ' The last price comes from a separate call to the configured API base URL
                        ' followed by get_LastPrice/ and the symbol, for example
                        ' .../get_LastPrice/AAPL.
                        Dim lastSymbolPrice = GeneralFunctions.FormatResult(XLLModule1.XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting & "get_LastPrice/" & symbol, True, False))
                        dictLastSymbolPrice.Add(symbol, lastSymbolPrice)

                        ' add the underlying and underlyingprice columns to option chain to be displayed in the grid
                        AddExtentedColumns(vOptionChain, symbol, lastSymbolPrice)

                        ' The first good chain becomes the accumulating table and later ones are
                        ' merged into it. Merge appends rows and by default adds columns the
                        ' target lacks, so chains with differing columns still combine.
                        If screenerData Is Nothing Then
                            screenerData = vOptionChain
                        Else
                            screenerData.Merge(vOptionChain)
                            ' AcceptChanges marks the merged rows as unchanged, so the table
                            ' reaches the form with no pending edits.
                            screenerData.AcceptChanges()
                        End If
                    End If
                Catch ex As Exception
                    Logging.LogMessageToFile(ex)
                    MsgBox("Could not get the option chain for " & symbol)
                End Try
            Next


            ' screenerData stays Nothing when every symbol failed or returned a one-column table,
            ' and that case is reported as a server failure.
            If screenerData?.Columns IsNot Nothing AndAlso screenerData.Columns.Count > 1 Then

                ' Runs after merging so the guaranteed columns exist on the final table and are
                ' included in the type map built next.
                AddMissingColumns(screenerData)


                screenerID = 1
                ' Types are derived from the final column set, so this must follow
                ' AddMissingColumns.
                columnTypeDict = DataTypeDictDataTable(screenerData)

                ' Show is modeless, so PerformAction returns while the form stays open with the
                ' merged table and the price map.
                Dim screenerForm As New frm_screener_options(screenerData, dictLastSymbolPrice)
                screenerForm.Show()
            Else
                MsgBox("Remote server did not respond.")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Appends Underlying, UnderlyingPrice and Spread columns to one symbol's chain. Adding a
    ''' column with a DefaultValue to a table that already has rows fills those rows with the
    ''' default, so every contract row receives the symbol and its last price without a row loop.
    ''' Columns.Add raises DuplicateNameException if the chain already has a column of that name,
    ''' and the caller's per-symbol Catch handles it.
    ''' </summary>
    Private Sub AddExtentedColumns(myDataTable As DataTable, symbol As String, lastSymbolPrice As Double)
        ' add the underlying and underlyingprice columns to option chain to be displayed in the grid
        Dim vUnderlying As DataColumn = New DataColumn(OptionScreenerColumns.Underlying.ToString(), GetType(String))
        vUnderlying.DefaultValue = symbol
        myDataTable.Columns.Add(vUnderlying)

        Dim vUnderlyingPrice As DataColumn = New DataColumn(OptionScreenerColumns.UnderlyingPrice.ToString(), GetType(Double))
        vUnderlyingPrice.DefaultValue = lastSymbolPrice
        myDataTable.Columns.Add(vUnderlyingPrice)

        ' Spread is stored as text so that rows without a usable ask can hold NA beside numeric
        ' values.
        myDataTable.Columns.Add(OptionScreenerColumns.Spread.ToString(), GetType(String))
        ' update rows with calculated spread
        For Each dr As DataRow In myDataTable.Rows
            Dim bid As Double = 0, ask As Double = 0
            Dim spreadTextValue = ""

            If myDataTable.Columns.Contains(OptionScreenerColumns.bid.ToString()) Then
                Double.TryParse(dr(OptionScreenerColumns.bid.ToString()).ToString(), bid)
            End If

            If myDataTable.Columns.Contains(OptionScreenerColumns.ask.ToString()) Then
                Double.TryParse(dr(OptionScreenerColumns.ask.ToString()).ToString(), ask)
            End If

            ' Missing or unparsable bid or ask stay 0 after TryParse. A zero ask is
            ' left as NA.
            If ask <> 0 Then
                ' The spread is relative to the ask: a bid of 1.90 and an ask of 2.00 give (2.00 -
                ' 1.90) / 2.00 = 0.05. A missing bid counts as 0, which gives a spread of 1.
                spreadTextValue = Math.Round((ask - bid) / ask, 5).ToString()

                Dim vSpread As Double
                ' The rounded text is read back as a number. If that fails it is cleared, so the
                ' row shows NA.
                If Not Double.TryParse(spreadTextValue, vSpread) Then
                    spreadTextValue = ""
                End If
            End If

            dr(OptionScreenerColumns.Spread.ToString()) = If(String.IsNullOrEmpty(spreadTextValue), "NA", spreadTextValue)
        Next
    End Sub

    ''' <summary>
    ''' Ensures bid, ask and lastquotedatetime exist even when no chain supplied them. Added columns
    ''' are String with an empty default, so every existing row reads as empty text.
    ''' </summary>
    Private Sub AddMissingColumns(table As DataTable)
        If Not table.Columns.Contains(OptionScreenerColumns.bid.ToString()) Then
            Dim dc As New DataColumn(OptionScreenerColumns.bid.ToString(), GetType(String))
            dc.DefaultValue = String.Empty
            table.Columns.Add(dc)
        End If
        If Not table.Columns.Contains(OptionScreenerColumns.ask.ToString()) Then
            Dim dc As New DataColumn(OptionScreenerColumns.ask.ToString(), GetType(String))
            dc.DefaultValue = String.Empty
            table.Columns.Add(dc)
        End If

        If Not table.Columns.Contains("lastquotedatetime") Then
            Dim dc As New DataColumn("lastquotedatetime", GetType(String))
            dc.DefaultValue = String.Empty
            table.Columns.Add(dc)
        End If
    End Sub


    ''' <summary>
    ''' Uses the current selection when it yields between 1 and 39 distinct symbols, and otherwise
    ''' asks the user to type them. Both paths uppercase, trim and de-duplicate, so aapl and ' AAPL
    ''' ' become one entry.
    ''' </summary>
    Private Function GetSymbols() As List(Of String)
        Dim symbols As List(Of String) = GetListOfStocksFromSelection()
        Dim uniqueListOfStocks As List(Of String) = symbols.Select(Function(x) x.ToUpper().Trim()).Distinct().ToList()
        If uniqueListOfStocks IsNot Nothing AndAlso uniqueListOfStocks.Any() AndAlso uniqueListOfStocks.Count < MaxNumberOfStocks Then
            Return uniqueListOfStocks
        End If

        ' A skinned look and feel owned by this action is applied to the input dialog.
        ' AllowCustomLookAndFeel lets XtraDialog use it instead of the default.
        Dim userLookAndFeel = New UserLookAndFeel(Me) With {
            .SkinName = "Sharp",
            .Style = LookAndFeelStyle.Skin,
            .UseDefaultLookAndFeel = False
        }
        XtraDialog.AllowCustomLookAndFeel = True

        Dim Symbols_Value As String = ""

        ' The control reports edits through SymbolChanged. The lambda captures Symbols_Value, so
        ' after the dialog closes it holds the last text the control reported.
        Dim symbolControl = New SymbolUserControl("") With {
            .SymbolChanged = Sub(o, ee) Symbols_Value = ee.Symbol_Value.ToString()
        }

        Dim result = XtraDialog.Show(userLookAndFeel, symbolControl, "Enter stock symbols", MessageBoxButtons.OKCancel)


        ' Cancel or Abort returns an empty list, which PerformAction treats as a silent stop.
        If result = DialogResult.Cancel OrElse result = DialogResult.Abort Then
            Return New List(Of String)
        End If

        If String.IsNullOrEmpty(Symbols_Value) Then
            Return New List(Of String)
        End If

        ' Commas, semicolons, spaces and plus signs all separate symbols, and empty pieces are
        ' dropped, so 'msft, aapl;;MSFT' gives MSFT and AAPL. This list is not capped here;
        ' PerformAction enforces the limit.
        Dim symbolsArray() As String = Symbols_Value _
            .Split(",; +".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        Return symbolsArray.Select(Function(x) x.ToUpper().Trim()).Distinct().ToList()
    End Function


    ''' <summary>
    ''' Maps each column name to the type the screener should treat it as. The name is lowercased
    ''' and stripped of spaces only for matching, while the original name stays the key, so 'Change
    ''' Percent' is stored under that name with Double.
    ''' </summary>
    Private Function DataTypeDictDataTable(myDataTable As DataTable) As Dictionary(Of String, Type)

        Dim vResult = New Dictionary(Of String, Type)
        If myDataTable Is Nothing Then
            Return vResult
        End If
        For Each colName In myDataTable.Columns
            Dim vColName As String
            vColName = colName.ToString()
            Dim lowerCaseColValue = vColName.ToLower().Replace(" ", "")
            Select Case lowerCaseColValue

                Case "symbolstring"
                    vResult.Add(vColName, GetType(String))

                Case "datetime"
                    vResult.Add(vColName, GetType(DateTime))

                Case "last"
                    vResult.Add(vColName, GetType(Double))

                Case "change"
                    vResult.Add(vColName, GetType(Double))

                Case "changepercent"
                    vResult.Add(vColName, GetType(Double))

                Case "tick"
                    vResult.Add(vColName, GetType(Double))

                Case "prevclose"
                    vResult.Add(vColName, GetType(Double))

                Case "bidsize"
                    vResult.Add(vColName, GetType(Double))

                Case "asksize"
                    vResult.Add(vColName, GetType(Double))

                Case "contractvolume"
                    vResult.Add(vColName, GetType(Double))

                Case "lasttradedatetime"
                    vResult.Add(vColName, GetType(DateTime))

                Case "open"
                    vResult.Add(vColName, GetType(Double))

                Case "high"
                    vResult.Add(vColName, GetType(Double))

                Case "low"
                    vResult.Add(vColName, GetType(Double))

                Case "ask"
                    vResult.Add(vColName, GetType(Double))

                ' bid and ask map to Double even when AddMissingColumns created them as String
                ' columns.
                Case "bid"
                    vResult.Add(vColName, GetType(Double))

                Case "callput"
                    vResult.Add(vColName, GetType(String))

                Case "expirydate"
                    vResult.Add(vColName, GetType(DateTime))

                Case "strike"
                    vResult.Add(vColName, GetType(Double))

                Case "openinterest"
                    vResult.Add(vColName, GetType(Double))

                Case "contracthigh"
                    vResult.Add(vColName, GetType(Double))

                Case "contractlow"
                    vResult.Add(vColName, GetType(Double))

                Case "type"
                    vResult.Add(vColName, GetType(String))

                Case "delta"
                    vResult.Add(vColName, GetType(Double))

                Case "gamma"
                    vResult.Add(vColName, GetType(Double))

                Case "theta"
                    vResult.Add(vColName, GetType(Double))

                Case "rho"
                    vResult.Add(vColName, GetType(Double))

                Case "vega"
                    vResult.Add(vColName, GetType(Double))

                Case "impvol"
                    vResult.Add(vColName, GetType(Double))

                Case "symbol"
                    vResult.Add(vColName, GetType(String))

                ' The names ending in p repeat the set above with the same types.
                Case "symbolstringp"
                    vResult.Add(vColName, GetType(String))

                Case "datetimep"
                    vResult.Add(vColName, GetType(DateTime))

                Case "lastp"
                    vResult.Add(vColName, GetType(Double))

                Case "changep"
                    vResult.Add(vColName, GetType(Double))

                Case "changepercentp"
                    vResult.Add(vColName, GetType(Double))

                Case "tickp"
                    vResult.Add(vColName, GetType(Double))

                Case "prevclosep"
                    vResult.Add(vColName, GetType(Double))

                Case "bidsizep"
                    vResult.Add(vColName, GetType(Double))

                Case "asksizep"
                    vResult.Add(vColName, GetType(Double))

                Case "contractvolumep"
                    vResult.Add(vColName, GetType(Double))

                Case "lasttradedatetimep"
                    vResult.Add(vColName, GetType(DateTime))

                Case "openp"
                    vResult.Add(vColName, GetType(Double))

                Case "highp"
                    vResult.Add(vColName, GetType(Double))

                Case "lowp"
                    vResult.Add(vColName, GetType(Double))

                Case "askp"
                    vResult.Add(vColName, GetType(Double))

                Case "bidp"
                    vResult.Add(vColName, GetType(Double))

                Case "callputp"
                    vResult.Add(vColName, GetType(String))

                Case "expirydatep"
                    vResult.Add(vColName, GetType(DateTime))

                Case "strikep"
                    vResult.Add(vColName, GetType(Double))

                Case "openinterestp"
                    vResult.Add(vColName, GetType(Double))

                Case "contracthighp"
                    vResult.Add(vColName, GetType(Double))

                Case "contractlowp"
                    vResult.Add(vColName, GetType(Double))

                Case "typep"
                    vResult.Add(vColName, GetType(String))

                Case "deltap"
                    vResult.Add(vColName, GetType(Double))

                Case "gammap"
                    vResult.Add(vColName, GetType(Double))

                Case "thetap"
                    vResult.Add(vColName, GetType(Double))

                Case "rhop"
                    vResult.Add(vColName, GetType(Double))

                Case "vegap"
                    vResult.Add(vColName, GetType(Double))

                Case "impvolp"
                    vResult.Add(vColName, GetType(Double))

                Case "symbolp"
                    vResult.Add(vColName, GetType(String))

                ' Every unlisted name falls here as String, including Underlying, Spread,
                ' lastquotedatetime and UnderlyingPrice, whose lowercased form underlyingprice
                ' matches no case.
                Case Else
                    vResult.Add(vColName, GetType(String))

            End Select
        Next

        Return vResult
    End Function
End Class

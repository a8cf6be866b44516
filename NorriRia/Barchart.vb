Imports System.Xml
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Common
Imports NorriRia.Forms
''' <summary>
''' Connects Excel worksheet functions to a ddfplus quote feed in one of two modes, chosen by the
''' BarChartUseRealTime option. In real-time mode a ddfplus.Client streams quotes into
''' publicvars.barchartquotedict and cells read them through an RTD server. In polling mode one HTTP
''' request fetches XML quotes into publicvars.barchartquotedict_normalstring. GetBarChartValue is
''' the cell entry point: each call registers its symbol in listofloadedbarchartsymbols and
''' BarchartDataTable, so a full recalculation builds the list that ConnectBarchart,
''' RefreshBarchartSymbols and BarchartNormalLoadDataFromUrl send to the feed. RefreshBarchartFields
''' raises the shared RefreshingData and RefreshingBarchartFields flags so that cell calls skip
''' per-symbol network and subscription work.
''' </summary>
Module Barchart
    ''' <summary>
    ''' The one shared streaming client; it stays Nothing until ConnectBarchart runs in real-time
    ''' mode, and DisconnectBarchart sets it back to Nothing.
    ''' </summary>
    Public ddfClient As ddfplus.Client
    Private ReadOnly _applicationOptions As IApplicationOptions

    ''' <summary>
    ''' A module constructor runs once, before any member is first used, so the options are loaded a
    ''' single time and shared by every member below.
    ''' </summary>
    Sub New()
        _applicationOptions = New ApplicationOptions()
        _applicationOptions.Load(Nothing)
    End Sub

    Public ReadOnly Property IsActive() As Boolean
        Get
            ' Both user name and password must be non-blank; a value made only of whitespace
            ' counts as missing.
            Return Not String.IsNullOrWhiteSpace(_applicationOptions.BarChartUser) AndAlso Not String.IsNullOrWhiteSpace(_applicationOptions.BarChartPassword)
        End Get
    End Property
    Public ReadOnly Property RTDIsActive
        Get
            Return _applicationOptions.BarChartUseRealTime
        End Get
    End Property
    ''' <summary>
    ''' Comma-separated subscription string with "=sSO" after each symbol, e.g. "AAPL=sSO,IBM=sSO";
    ''' it starts as Nothing, which VB's = "" comparison treats as empty.
    ''' </summary>
    Public listofloadedbarchartsymbols As String
    Public Sub ConnectBarchart()
        Try
            If RTDIsActive = False Then
                Exit Sub
            End If
            If ddfClient Is Nothing Then
                ' The static Connection settings are assigned before the Client is constructed;
                ' the client is built only on the first call and reused afterwards.
                ddfplus.Connection.Properties("streamingversion") = "3"
                ddfplus.Connection.Username = _applicationOptions.BarChartUser
                ddfplus.Connection.Password = _applicationOptions.BarChartPassword
                ddfplus.Connection.Mode = ddfplus.ConnectionMode.Auto
                ddfClient = New ddfplus.Client
                AddHandler ddfClient.NewQuote, AddressOf NewQuoteHandlerxll
            End If
            ' Runs on every call, even when the client already existed, so symbols added since the
            ' last connect get pushed.
            RefreshBarchartSymbols()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub RefreshBarchartSymbols()
        If ddfClient IsNot Nothing Then
            ' Assigns only when the list changed, so repeated calls from many cells don't resend
            ' an identical symbol list.
            If ddfClient.Symbols Is Nothing OrElse ddfClient.Symbols <> listofloadedbarchartsymbols Then
                ddfClient.Symbols = listofloadedbarchartsymbols
            End If
        End If
    End Sub

    Public Sub DisconnectBarchart()
        ddfClient = Nothing
    End Sub
    ''' <summary>
    ''' True while RefreshBarchartFields recalculates; GetBarChartValue then skips
    ''' RefreshBarchartSymbols for each cell.
    ''' </summary>
    Private RefreshingBarchartFields As Boolean = False 'Stops Infinite Loop

    ''' <summary>
    ''' Forces every feed formula to recalculate. In polling mode the first pass runs with
    ''' RefreshingData set, so cells only register symbols and return blanks. One batch download
    ''' then fetches all symbols, and a recursive call with Repeating True recalculates again to
    ''' show the data. Repeating stops any further recursion.
    ''' </summary>
    Public Sub RefreshBarchartFields(Optional Repeating As Boolean = False)
        Try
            Dim tempApp As Microsoft.Office.Interop.Excel._Application = ADXAddinModule.CurrentInstance.HostApplication
            Try
                RefreshingBarchartFields = True
                If Barchart.IsActive Then
                    If Barchart.RTDIsActive = False Then
                        RefreshingData = True
                    End If
                    tempApp.CalculateFull()

                    If tempApp.ActiveWorkbook.Sheets.Count = 1 Then
                        tempApp.DisplayAlerts = False
                        Try
                            ' Replacing "=rt_" with itself re-enters the matching formulas so
                            ' Excel recomputes them; SpecialCells throws when a sheet has no
                            ' formula cells, so that error is ignored.
                            tempApp.ActiveWorkbook.ActiveSheet.UsedRange.SpecialCells(XlCellType.xlCellTypeFormulas).Replace("=rt_", "=rt_", XlLookAt.xlPart, XlSearchOrder.xlByRows, False, False, False)
                        Catch ex As Exception

                        End Try
                        tempApp.DisplayAlerts = True

                    Else

                        ' With several sheets every sheet is processed, not only the active one;
                        ' alerts are off so Replace shows no prompt.
                        For Each x In tempApp.ActiveWorkbook.Sheets
                            tempApp.DisplayAlerts = False
                            Try
                                x.UsedRange.SpecialCells(XlCellType.xlCellTypeFormulas).Replace("=rt_", "=rt_", XlLookAt.xlPart, XlSearchOrder.xlByRows, False, False, False)
                            Catch ex As Exception
                            End Try
                            tempApp.DisplayAlerts = True

                        Next
                    End If
                    If Barchart.RTDIsActive = False Then
                        If Not Repeating Then
                            BarchartNormalLoadDataFromUrl()
                            RefreshBarchartFields(True)
                        End If
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Flags are cleared even after an error; otherwise later cell calls would keep
                ' skipping their normal fetch and subscription work.
                RefreshingBarchartFields = False
                RefreshingData = False
                tempApp.DisplayAlerts = True
            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a placeholder row for a symbol not yet in BarchartDataTable: column 0 holds the symbol
    ''' and columns 1 to 23 hold "NA", so the table needs at least 24 columns. New rows go to the
    ''' top. Single quotes are doubled so that a symbol such as O'X still forms a valid Select
    ''' filter.
    ''' </summary>
    Public Sub IfSymbolRowNotThereThenAdd(symbol As String)
        Dim foundRows As DataRow() = BarchartDataTable.Select("SYMBOL = '" & symbol.Replace("'", "''") & "'")
        If foundRows.Length = 0 Then
            Dim notFoundRow As DataRow = BarchartDataTable.NewRow()
            notFoundRow(0) = symbol
            notFoundRow(1) = "NA"
            notFoundRow(2) = "NA"
            notFoundRow(3) = "NA"
            notFoundRow(4) = "NA"
            notFoundRow(5) = "NA"
            notFoundRow(6) = "NA"
            notFoundRow(7) = "NA"
            notFoundRow(8) = "NA"
            notFoundRow(9) = "NA"
            notFoundRow(10) = "NA"
            notFoundRow(11) = "NA"
            notFoundRow(12) = "NA"
            notFoundRow(13) = "NA"
            notFoundRow(14) = "NA"
            notFoundRow(15) = "NA"
            notFoundRow(16) = "NA"
            notFoundRow(17) = "NA"
            notFoundRow(18) = "NA"
            notFoundRow(19) = "NA"
            notFoundRow(20) = "NA"
            notFoundRow(21) = "NA"
            notFoundRow(22) = "NA"
            notFoundRow(23) = "NA"
            BarchartDataTable.Rows.InsertAt(notFoundRow, 0)
        End If
    End Sub

    ''' <summary>
    ''' Appends a symbol only once. With the list "AAPL=sSO,IBM=sSO", "AAPL" matches the start and
    ''' "IBM" matches ",IBM=sSO". "BM" matches neither because of the leading comma and the suffix,
    ''' so it is appended. Every branch ensures the table row exists.
    ''' </summary>
    Public Sub LoadBarChartSymbol(symbol As String)
        If listofloadedbarchartsymbols = "" Then
            listofloadedbarchartsymbols = symbol & "=sSO"
            IfSymbolRowNotThereThenAdd(symbol)
        Else
            ' A symbol longer than the whole list cannot be in it, so it goes straight to the
            ' append.
            If symbol.Length <= listofloadedbarchartsymbols.Length Then
                If listofloadedbarchartsymbols.StartsWith(symbol & "=sSO", StringComparison.Ordinal) Then
                    IfSymbolRowNotThereThenAdd(symbol)
                    Exit Sub
                End If
                If listofloadedbarchartsymbols.Contains("," & symbol & "=sSO") Then
                    IfSymbolRowNotThereThenAdd(symbol)
                    Exit Sub
                End If
            End If
            listofloadedbarchartsymbols = listofloadedbarchartsymbols & "," & symbol & "=sSO"
            IfSymbolRowNotThereThenAdd(symbol)
        End If
    End Sub

    ''' <summary>
    ''' Checks run in this order: host, license, credentials. Each failed check returns a message
    ''' string in place of a value. The symbol is normalized by CoreFXPair and registered in upper
    ''' case before any lookup.
    ''' </summary>
    Public Function GetBarChartValue(symbol As String, metric As String, Optional FormatTick As Object = "format")
        If AddinModule.CurrentInstance Is Nothing Then Return "NA"
        If Not Licensing.IsLicenseValid() Then
            Return "Invalid License, please purchase your license from https://www.vendor.example/pricing/"
        End If
        If Not IsActive = True Then Return "Barchart username or password is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions and enter your Barchart Username and Password."
        symbol = CoreFXPair(symbol)
        LoadBarChartSymbol(symbol.ToUpper())
        If RTDIsActive = True Then
            If RefreshingData Then
                ' While RefreshingData is set, the cell returns blank instead of calling RTD.
                Return ""
            Else
                If RefreshingBarchartFields = False Then
                    RefreshBarchartSymbols()
                End If
                Dim objExcel As Microsoft.Office.Interop.Excel.WorksheetFunction = AddinModule.CurrentInstance.ExcelApp.WorksheetFunction
                Dim tempval As Object = Nothing
                Try
                    ' The RTD server receives the CoreFXPair symbol in its original case, plus the
                    ' metric.
                    tempval = objExcel.RTD("norriria.norririartd", "", "RealTime", symbol.ToString(), metric.ToString(), "")
                    ' An argument Excel omits arrives as System.Reflection.Missing, whose ToString
                    ' is that type name, so tick formatting runs only then; any explicit value,
                    ' including the default "format", skips it.
                    If FormatTick.ToString = "System.Reflection.Missing" Then
                        DoFormatTicks(XLLModule1.XLLContainer.GetCallerAddress(), tempval)
                    End If
                Catch
                Finally
                    ' The WorksheetFunction COM reference is released whether or not RTD threw.
                    If System.Runtime.InteropServices.Marshal.IsComObject(objExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objExcel)
                End Try
                Return tempval
            End If
        Else
            ' Outside a refresh each cell fetches its own symbol over HTTP; during
            ' RefreshBarchartFields the later batch download covers it.
            If Not RefreshingData Then
                BarchartNormalLoadDataFromUrl(symbol)
            End If
            Dim barchartval As Object = returnbarchartvalue(symbol, metric)

            If IsNumeric(barchartval) Then
                ' Polled values are divided by 100, so "12345" returns 123.45; non-numeric values,
                ' including blanks, become "NA".
                Return XLLModule1.XLLContainer.GetDouble(XLLModule1.XLLContainer.GetDouble(barchartval) / 100)
            Else
                Return "NA"
            End If
        End If

    End Function

    ''' <summary>
    ''' Looks up one metric for a symbol in the cache that matches the current mode. Metric names
    ''' are compared exactly, so they must be upper case, and an unknown metric yields "".
    ''' </summary>
    Public Function returnbarchartvalue(Symbol As String, Metric As String) As Object
        If RTDIsActive = False Then
            Try
                If publicvars.barchartquotedict_normalstring.ContainsKey(Symbol) = False Then
                    ' An unknown symbol reads blank during a refresh pass, because the batch
                    ' download has not run yet, and "NA" otherwise.
                    If RefreshingData Then Return ""
                    Return "NA"
                End If
                If publicvars.barchartquotedict_normalstring(Symbol).ContainsKey(Metric) = True Then
                    Return publicvars.barchartquotedict_normalstring(Symbol)(Metric)
                End If
                Return ""
            Catch ex As Exception
                Return "NA"
            End Try
        End If
        Try
            If ddfClient Is Nothing Then Return "Data feed not connected."
            ' An empty cache means no quote has arrived from the stream yet, so the cell stays
            ' blank.
            If publicvars.barchartquotedict.Count = 0 Then Return ""
            Dim returnvalue As String = ""
            If publicvars.barchartquotedict.ContainsKey(Symbol) Then
                If Metric = "TIMESTAMP" Then returnvalue = publicvars.barchartquotedict(Symbol).Timestamp
                If Metric = "ASK" Then returnvalue = publicvars.barchartquotedict(Symbol).Ask
                If Metric = "ASKSIZE" Then returnvalue = publicvars.barchartquotedict(Symbol).AskSize
                If Metric = "BID" Then returnvalue = publicvars.barchartquotedict(Symbol).Bid
                If Metric = "BIDSIZE" Then returnvalue = publicvars.barchartquotedict(Symbol).BidSize
                If Metric = "CHANGE" Then returnvalue = publicvars.barchartquotedict(Symbol).Change
                If Metric = "EXCHANGE" Then returnvalue = publicvars.barchartquotedict(Symbol).ExchangeName
                If Metric = "PERMISSION" Then returnvalue = publicvars.barchartquotedict(Symbol).Permission
                If Metric = "LAST" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).Last
                If Metric = "LASTSIZE" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).LastSize
                If Metric = "OPEN" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).Open1
                If Metric = "HIGH" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).High
                If Metric = "LOW" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).Low
                If Metric = "CLOSE" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).Close1
                If Metric = "VOLUME" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).Volume
                If Metric = "OPENINTEREST" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Current).OpenInterest
                If Metric = "LASTPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Last
                If Metric = "OPENPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Open1
                If Metric = "HIGHPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).High
                If Metric = "LOWPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Low
                If Metric = "CLOSEPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Close1
                If Metric = "VOLUMEPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Volume
                If Metric = "OPENINTERESTPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).OpenInterest
                If Metric = "TIMESTAMPPREVIOUS" Then returnvalue = publicvars.barchartquotedict(Symbol).Sessions(ddfplus.Sessions.Previous).Timestamp
            End If

            ' Numeric strings become Double so Excel receives a number, e.g. "101.5" returns
            ' 101.5.
            If IsNumeric(returnvalue) Then
                Return CDbl(returnvalue)
            Else
                Return returnvalue
            End If
        Catch or1 As Exception
            ' Errors are returned as the cell value, not thrown.
            Return or1.Message()
        End Try
    End Function

    ''' <summary>
    ''' Strips the suffix: "AAPL=sSO,IBM=sSO" becomes "AAPL,IBM", and an empty list gives "".
    ''' </summary>
    Public Function BarChartCleanSymbolList() As String
        Dim barchartsymbols As String = ""
        If listofloadedbarchartsymbols <> "" Then
            barchartsymbols = listofloadedbarchartsymbols.Replace("=sSO", "")
        End If
        Return barchartsymbols
    End Function

    Public Sub BarchartNormalLoadDataFromUrl()
        BarchartNormalLoadDataFromUrl(BarChartCleanSymbolList())
    End Sub
    ''' <summary>
    ''' Runs only in polling mode with credentials set. Symbols go into the URL as given,
    ''' comma-separated. The host comes from the NorriRia.DdfQuoteServer app setting when that
    ''' setting is present.
    ''' </summary>
    Public Sub BarchartNormalLoadDataFromUrl(Symbols As String)
        Try
            If IsActive And RTDIsActive = False Then
                Dim xmlDoc As Xml.XmlDocument = New System.Xml.XmlDocument()
                xmlDoc.Load("http://" & If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.DdfQuoteServer"), "qs01.ddfplus.com") & "/stream/quotes.jsx?username=" & System.Web.HttpUtility.UrlEncode(_applicationOptions.BarChartUser) & "&password=" & System.Web.HttpUtility.UrlEncode(_applicationOptions.BarChartPassword) & "&symbols=" & Symbols)
                Dim xmlnode As XmlNodeList
                xmlnode = xmlDoc.SelectNodes("/data/QUOTE")
                For Each xmlRow As XmlNode In xmlnode
                    If xmlRow.Name = "QUOTE" Then
                        Dim SYMBOL As String = xmlRow.Attributes.GetNamedItem("symbol").Value
                        Dim returnDict As New Dictionary(Of String, String)
                        ' The QUOTE element's attributes are copied first, then those of its first
                        ' child. Add throws on a duplicate key, so on a name clash the QUOTE
                        ' attribute wins. Keys are upper-cased to match the metric names that
                        ' returnbarchartvalue looks up.
                        For Each kvp As XmlAttribute In xmlRow.Attributes
                            Try
                                returnDict.Add(kvp.Name.ToUpper, kvp.Value)
                            Catch ex As Exception
                            End Try
                        Next
                        For Each kvp As XmlAttribute In xmlRow.FirstChild.Attributes
                            Try
                                returnDict.Add(kvp.Name.ToUpper, kvp.Value)
                            Catch ex As Exception
                            End Try
                        Next
                        ' Each symbol's dictionary is replaced whole, so metrics missing from the
                        ' new response disappear.
                        If barchartquotedict_normalstring.ContainsKey(SYMBOL) Then
                            barchartquotedict_normalstring(SYMBOL) = returnDict
                        Else
                            barchartquotedict_normalstring.Add(SYMBOL, returnDict)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' Any failure in the request or parsing is reported in a message box and leaves the
            ' cache as it was after the last completed symbol.
            MsgBox("Error getting Barchart data: " & ex.Message)
        End Try
    End Sub
End Module

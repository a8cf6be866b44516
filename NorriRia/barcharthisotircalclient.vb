' A form that fetches historical market data for the symbols returned by
' genericitems.CleanListOfStocks and writes it to Excel as a table. The button handler checks how
' many symbols there are, then calls ExecuteRequest. ExecuteRequest gets a Historical.Client
' request from AssembleRequest, runs it synchronously and builds a DataTable whose columns depend
' on the selected period. GetSelectedPeriod sends Weekly and Monthly to the end-of-day request
' type. The period combo's handler enables the interval editor only for Minute and disables the
' record count editor for Events.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.Data.PivotGrid
Imports DevExpress.XtraPivotGrid
Imports AddinExpress.MSO
Imports ddfplus

Public Class barcharthisotircalclient
    Private ReadOnly _applicationOptions As Common.IApplicationOptions
    Private _populateGrid As Boolean
    Private _requestStartTime As Date
    Private _requestResponseTime As Date
    Private _responseTransmissionTime As Date
    Private _responseCompletionTime As Date
    Private _totalRecords As Integer
    ''' <summary>
    ''' Cleared at the start of each ExecuteRequest call and set to the assembled request just
    ''' before GetResponse runs.
    ''' </summary>
    Private _currentRequest As Historical.Client.Request
    ''' <summary>
    ''' Reset to False each time a request is about to be sent.
    ''' </summary>
    Private _cancelRequest As Boolean
    Protected _recordsAddedToGrid As Int32

    Private Const HWND_TOPMOST As Integer = -1
    Private Const HWND_NOTOPMOST As Integer = -2
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOMOVE As Integer = &H2
    Private Const SWP_NOACTIVATE As Integer = &H10
    Private Const SWP_SHOWWINDOW As Integer = &H40
    Private Declare Sub SetWindowPos Lib "User32" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer)

    ''' <summary>
    ''' The counters and flags are set before the designer controls are built, and the options are
    ''' stored after. AssembleRequest later reads the credentials from these options.
    ''' </summary>
    Public Sub New(ByRef applicationOptions As Common.IApplicationOptions)
        _populateGrid = True
        _totalRecords = 0
        _cancelRequest = False
        _recordsAddedToGrid = 0
        ' This call is required by the designer.
        InitializeComponent()

        ' assign references from application options
        _applicationOptions = applicationOptions
    End Sub
    ''' <summary>
    ''' Interval is enabled only for "Minute". Record count is disabled only for "Events". For
    ''' example, choosing "Tick" disables the interval and enables the record count.
    ''' </summary>
    Private Sub ComboBoxEdit1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles period.SelectedIndexChanged
        If period.EditValue <> "Minute" Then
            interval.Enabled = False
        Else
            interval.Enabled = True
        End If
        If period.EditValue = "Events" Then
            recordCount.Enabled = False
        Else
            recordCount.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' Returns the period text in lower case. Any period containing daily, weekly or monthly
    ''' becomes "eod", and a period starting with "minute" becomes "minute" unless it mentions a
    ''' date range. For example, "Weekly" gives "weekly", which matches and returns "eod", while
    ''' "Tick" returns "tick" unchanged.
    ''' </summary>
    Private Function GetSelectedPeriod() As String
        Dim selectedPeriod As String = period.EditValue.ToLower

        If selectedPeriod.Contains("daily") OrElse selectedPeriod.Contains("weekly") OrElse selectedPeriod.Contains("monthly") Then
            selectedPeriod = "eod"
        ElseIf selectedPeriod.StartsWith("minute") AndAlso Not selectedPeriod.ToLower.Contains("date range") Then
            selectedPeriod = "minute"
        End If

        Return selectedPeriod
    End Function

    ''' <summary>
    ''' Builds one request type per period. Weekly and Monthly match none of the direct comparisons
    ''' and reach the final branch through GetSelectedPeriod. For these, the lower-cased period with
    ''' spaces removed is parsed, ignoring case, as an EODData value; for example, "Weekly" is
    ''' parsed as "weekly".
    ''' </summary>
    Private Function AssembleRequest(symbol As String) As Historical.Client.Request
        Dim request As Historical.Client.Request = Nothing

        'Assemble the base request
        If period.EditValue = "Minute" Then
            request = New Historical.Client.MinuteRequest()
        ElseIf period.EditValue = "Tick" Then
            request = New Historical.Client.TickRequest()
        ElseIf period.EditValue = "Daily" Then
            Dim dataType As Historical.Client.EODData = CType([Enum].Parse(GetType(Historical.Client.EODData), period.EditValue.ToLower.Replace(" ", ""), True), Historical.Client.EODData)
            request = New Historical.Client.EODRequest(dataType)
        ElseIf period.EditValue = "Events" Then
            request = New Historical.Client.EventRequest()
        ElseIf GetSelectedPeriod() = "eod" Then
            Dim dataType As Historical.Client.EODData = CType([Enum].Parse(GetType(Historical.Client.EODData), period.EditValue.ToLower.Replace(" ", ""), True), Historical.Client.EODData)
            request = New Historical.Client.EODRequest(dataType)
        End If

        'Common parameters to all endpoints
        request.Username = _applicationOptions.BarChartUser
        request.Password = _applicationOptions.BarChartPassword

        request.Symbol = symbol
        request.Start = DateEdit2.EditValue
        request.End = DateEdit1.EditValue
        If period.EditValue = "Minute" Then CType(request, Historical.Client.MinuteRequest).Interval = Short.Parse(interval.EditValue)
        request.SortOrder = Historical.Client.SortOrder.Asc

        ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty string.
        ' MaxRecords is therefore set only when the field has text.
        If recordCount.Text <> Nothing Then
            request.MaxRecords = CInt(recordCount.EditValue)
        End If

        'Variations - minute requests have an interval option...

        If TypeOf request Is Historical.Client.MinuteRequest Then
            CType(request, Historical.Client.MinuteRequest).Interval = Short.Parse(interval.EditValue)
            Dim maxRecordsValue As Integer = 0
            If recordCount.Text <> Nothing Then
                request.MaxRecords = If(Integer.TryParse(recordCount.EditValue, maxRecordsValue), maxRecordsValue, 0)
            End If
        End If
        Return request
    End Function

    Private Sub ExecuteRequest(symbol As String)
        Try
            _totalRecords = 0
            _currentRequest = Nothing
            Dim stockstring As String
            stockstring = ""
            ' Joins multiple symbols with commas for display, so "AAPL+MSFT" becomes "AAPL,MSFT".
            ' Only the Tick and Events rows use this form. Minute rows use the raw symbol, and
            ' end-of-day rows use each record's own symbol.
            stockstring = Replace(symbol, "+", ",")


            Dim request As Historical.Client.Request = AssembleRequest(symbol)

            If request IsNot Nothing Then
                _currentRequest = request
                _cancelRequest = False
                Dim responses As List(Of Historical.Client.IRecord) = request.GetResponse()
                ' The count is checked only after all records have been fetched. When the limit is
                ' exceeded and the record count field is empty, the sub exits without writing
                ' anything to Excel.
                If responses.Count > 1000000 And recordCount.Text = Nothing Then
                    MsgBox("Your query returned more than 1 Million records. Please restrict your query for stable results or enter value in records field.")
                    Exit Sub
                End If

                ' Every column is typed as String, so numbers are stored as text. This default
                ' layout serves the end-of-day and minute periods.
                Dim resultsDataTable As New DataTable
                resultsDataTable.Columns.Add("Symbol", GetType(String))
                resultsDataTable.Columns.Add("Date", GetType(String))
                resultsDataTable.Columns.Add("Open", GetType(String))
                resultsDataTable.Columns.Add("High", GetType(String))
                resultsDataTable.Columns.Add("Low", GetType(String))
                resultsDataTable.Columns.Add("Close", GetType(String))
                resultsDataTable.Columns.Add("Volume", GetType(String))
                If period.EditValue = "Daily" Or period.EditValue = "Weekly" Or period.EditValue = "Monthly" Then
                    For Each r In responses

                        Dim eodData As Historical.Client.IEODRecord = DirectCast(r, Historical.Client.IEODRecord)

                        ' A zero price or volume is stored as an empty cell instead of 0. Each
                        ' value is boxed with CObj so the If expression can return either the
                        ' number or Nothing.
                        resultsDataTable.Rows.Add(eodData.Symbol, eodData.Timestamp.ToString("yyyy-MM-dd"), If(eodData.Open <> 0, CObj(eodData.Open), Nothing), If(eodData.High <> 0, CObj(eodData.High), Nothing), If(eodData.Low <> 0, CObj(eodData.Low), Nothing), If(eodData.Close <> 0, CObj(eodData.Close), Nothing), If(eodData.Volume <> 0, CObj(eodData.Volume), Nothing))
                    Next
                End If

                If period.EditValue = "Minute" Then
                    For Each r In responses

                        Dim min As Historical.Client.IMinute = DirectCast(r, Historical.Client.IMinute)

                        resultsDataTable.Rows.Add(symbol, min.Timestamp.ToString("yyyy-MM-dd HH:mm"), If(min.Open <> 0, CObj(min.Open), Nothing), If(min.High <> 0, CObj(min.High), Nothing), If(min.Low <> 0, CObj(min.Low), Nothing), If(min.Close <> 0, CObj(min.Close), Nothing), If(min.Volume <> 0, CObj(min.Volume), Nothing))
                    Next
                End If

                If period.EditValue = "Tick" Then
                    ' Tick and Events data have a different shape, so the rows and the default
                    ' columns are cleared and the schema is rebuilt before rows are added.
                    resultsDataTable.Clear()
                    resultsDataTable.Columns.Clear()
                    resultsDataTable.Columns.Add("Symbol", GetType(String))
                    resultsDataTable.Columns.Add("TimeStamp", GetType(String))
                    resultsDataTable.Columns.Add("Session", GetType(String))
                    resultsDataTable.Columns.Add("Price", GetType(String))
                    resultsDataTable.Columns.Add("Size", GetType(String))
                    For Each r In responses

                        Dim tk As Historical.Client.ITick = DirectCast(r, Historical.Client.ITick)

                        ' An empty session string and a zero price or size are written as empty
                        ' cells.
                        resultsDataTable.Rows.Add(stockstring, tk.Timestamp.ToString("yyyy-MM-dd HH:mm:ss"), If(tk.Session <> "", CObj(tk.Session), Nothing), If(tk.Price <> 0, CObj(tk.Price), Nothing), If(tk.Size <> 0, CObj(tk.Size), Nothing))
                    Next
                End If
                If period.EditValue = "Events" Then
                    resultsDataTable.Clear()
                    resultsDataTable.Columns.Clear()
                    resultsDataTable.Columns.Add("Symbol", GetType(String))
                    resultsDataTable.Columns.Add("Date", GetType(String))
                    resultsDataTable.Columns.Add("Event Type", GetType(String))
                    resultsDataTable.Columns.Add("Value", GetType(String))
                    For Each r In responses

                        Dim evt As Historical.Client.IEvent = DirectCast(r, Historical.Client.IEvent)

                        ' Event values are prefixed with "Value = ". An empty type or value
                        ' becomes an empty cell.
                        resultsDataTable.Rows.Add(stockstring, evt.Timestamp.ToString("yyyy-MM-dd"), If(evt.Type <> "", evt.Type, Nothing), If(evt.Value <> "", "Value = " & evt.Value, Nothing))
                    Next
                End If
                ' The table is passed to the add-in's current instance, which writes it into the
                ' workbook.
                AddinModule.CurrentInstance.ThrowListInExcel(resultsDataTable, True, "")

            End If

        Catch excp As Exception
            ' Any failure in building the request, fetching it, casting records or writing to
            ' Excel is reported only through this message box.
            MsgBox(excp.Message)
        End Try

    End Sub
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' Counts the distinct symbols in the cleaned selection, splitting on "+". For example,
        ' "AAPL+MSFT+AAPL" would give 2 if the duplicate is discarded.
        Dim numberofrows As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
        If numberofrows > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            ' The exception thrown here is caught straight away, so the only visible effects are
            ' the message box and the early exit.
            Try
                Throw New System.Exception("An exception has occurred.")
            Catch ex As System.Exception

            End Try
            Exit Sub
        End If
        If numberofrows = 0 Then

            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
        Else


            ' The cleaned list is fetched again and passed through unchanged, including its "+"
            ' separators, as the request symbol.
            Dim symbol As String = genericitems.CleanListOfStocks()
            ExecuteRequest(symbol)

        End If
    End Sub

    Private Sub barcharthisotircalclient_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

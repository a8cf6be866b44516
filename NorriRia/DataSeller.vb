Imports System.Net.Http
Imports NorriRia.Common
Imports Newtonsoft.Json.Linq
Imports Tweetinvi.Core.Extensions
Imports NorriRia.Utilities.Extensions
Imports Microsoft.Office.Interop

''' <summary>
''' Subclasses must fill in every MustOverride member; the shared code below uses Prefix to build
''' cache keys, Functions to validate method names, IsActive to refuse work when unconfigured, Name
''' in the messages shown to the user, and GetList as the fetch behind every list path.
''' </summary>
Public MustInherit Class DataSeller

    Public MustOverride Property Code As Integer
    ''' <summary>
    ''' Inserted into the configuration message returned by several methods when IsActive is False,
    ''' so it should read well inside a sentence.
    ''' </summary>
    Public MustOverride Property Name As String
    ''' <summary>
    ''' Part of every cache key for this provider: GetCacheKey passes it to
    ''' mycache.GetDatasellerKey, and ClearOwnCache removes keys starting with DATASELLER_ plus this
    ''' value in upper case.
    ''' </summary>
    Public MustOverride Property Prefix As String
    Public MustOverride Property ApiUrl As String
    Public MustOverride Property AuthUrl As String
    Public MustOverride Property MaxSymbolsPerCall As Integer
    ''' <summary>
    ''' Method catalog used for validation: the entry points accept a method only when exactly one
    ''' entry has a Name equal to it ignoring case, so a name listed twice is rejected just like one
    ''' that is missing.
    ''' </summary>
    Public MustOverride Property Functions As DataSellerFunction()
    ''' <summary>
    ''' When False, most entry points return a configuration message naming this provider instead of
    ''' fetching; RequestList and RequestSortedList do not test it themselves and meet the check
    ''' only in the print step, after GetDataTableToPrint has already run.
    ''' </summary>
    Public MustOverride ReadOnly Property IsActive As Boolean
    Public MustOverride Function RunGroupCall() As Boolean
    ''' <summary>
    ''' The fetch behind every list path in this class; several callers test its result for Nothing
    ''' and return 'No Data Retrieved' instead of printing.
    ''' </summary>
    Public MustOverride Function GetList(Method As String, ParamArray Args() As String) As DataTable


    ''' <summary>
    ''' One-shot column pattern: RequestList reads it, sets it back to Nothing and only then
    ''' filters, so a value set here affects just the next list that RequestList prints.
    ''' </summary>
    Public Property ColumnsFilter As String = Nothing
    ''' <summary>
    ''' While True, RequestSortedList, RequestList and RequestListDynamic skip the fetch and return
    ''' the calling cell's current value instead.
    ''' </summary>
    Public Property ExpectingCacheValue As Boolean
    ''' <summary>
    ''' Maps a metric to the distinct symbols queued for it; RequestValue adds entries while a
    ''' refresh is running and APICallWaitListReset replaces the whole dictionary.
    ''' </summary>
    Public APICallWaitList As New Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' Fetches through GetList and writes the table under the active cell one COM call per cell:
    ''' column names one row below, values from two rows below. Returns the method name on success,
    ''' 'No Data Retrieved' for a missing or empty table, and 'ERROR' after logging any exception.
    ''' </summary>
    Public Function PrintList(ByVal Method As String, ByVal ParamArray Args() As String) As String
        Try

            ' Sentinel index: 1000 is never reached by the column loop for tables with fewer than
            ' 1001 columns, so no value is date-formatted unless some column name contains 'time'.
            Dim TimeIndex As Integer = 1000
            Dim myresults As DataTable = GetList(Method, Args)
            ' A table with zero rows or zero columns counts as no data, the same as Nothing.
            If myresults Is Nothing OrElse myresults.Rows?.Count < 1 OrElse myresults.Columns?.Count < 1 Then
                Return "No Data Retrieved"
            End If

            For i As Integer = 0 To myresults.Columns.Count - 1
                ' Contains is case-sensitive and the loop keeps the last match; in a table ordered
                ' by OptionChainSequence, datetime (1), lastquotedatetime (14) and
                ' lasttradedatetime (16) all match, so only column 16 gets reformatted.
                If myresults.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                AddinModule.CurrentInstance.ExcelApp.ActiveCell.Offset(1, i).Value = myresults.Columns(i).ColumnName
            Next

            For j As Integer = 0 To myresults.Rows.Count - 1
                For i As Integer = 0 To myresults.Columns.Count - 1
                    If i = TimeIndex Then
                        ' Date text is rewritten by datetimevalue into one fixed format; text that
                        ' does not parse, including an empty cell, is written unchanged.
                        AddinModule.CurrentInstance.ExcelApp.ActiveCell.Offset(j + 2, i).Value = datetimevalue(myresults.Rows(j)(i).ToString())
                    Else
                        AddinModule.CurrentInstance.ExcelApp.ActiveCell.Offset(j + 2, i).Value = myresults.Rows(j)(i)
                    End If
                Next
            Next
            ' Autofits only the active cell's column, which is the first output column; the other
            ' output columns keep their width.
            AddinModule.CurrentInstance.ExcelApp.ActiveSheet.columns(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Column).entirecolumn.autofit()
            Return Method
        Catch ex As Exception
            ' Failures are logged and reported as the text 'ERROR' rather than rethrown, so the
            ' caller always gets a string.
            LogMessageToFile(ex)
            Return "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Makes sure all thirty option-chain columns exist, adding any that are missing as empty
    ''' columns, then moves them to fixed positions 0 to 29 with any other columns after them. The
    ''' table passed in is changed in place and the same instance is returned.
    ''' </summary>
    Public Function OptionChainSequence(mydata As DataTable) As DataTable

        Dim dtnew As DataTable
        Try
            ' Returns the same table object it was given, now holding every option-chain column.
            dtnew = checkIsOptionChainColumnExists(mydata)
            If dtnew.Columns.Count = 25 Then
                ' SetOrdinal runs from position 0 upward, so each call pushes the columns not yet
                ' placed one step right and leaves those already placed alone; the order of these
                ' lines is the final column order, and both branches apply the same sequence.
                dtnew.Columns("symbolstring").SetOrdinal(0)                    '0
                dtnew.Columns("datetime").SetOrdinal(1)                        '1
                dtnew.Columns("last").SetOrdinal(2)                            '2
                dtnew.Columns("change").SetOrdinal(3)                          '3
                dtnew.Columns("changepercent").SetOrdinal(4)                   '4
                dtnew.Columns("tick").SetOrdinal(5)                            '5

                dtnew.Columns("open").SetOrdinal(6)                            '6
                dtnew.Columns("high").SetOrdinal(7)                            '7
                dtnew.Columns("low").SetOrdinal(8)                             '8
                dtnew.Columns("prevclose").SetOrdinal(9)                       '9

                dtnew.Columns("bid").SetOrdinal(10)                            '10
                dtnew.Columns("ask").SetOrdinal(11)                            '11
                dtnew.Columns("bidsize").SetOrdinal(12)                        '12
                dtnew.Columns("asksize").SetOrdinal(13)                        '13
                dtnew.Columns("lastquotedatetime").SetOrdinal(14)  '14
                dtnew.Columns("contractvolume").SetOrdinal(15)
                dtnew.Columns("lasttradedatetime").SetOrdinal(16)

                dtnew.Columns("callput").SetOrdinal(17)
                dtnew.Columns("expirydate").SetOrdinal(18)
                dtnew.Columns("strike").SetOrdinal(19)
                dtnew.Columns("openinterest").SetOrdinal(20)
                dtnew.Columns("contracthigh").SetOrdinal(21)
                dtnew.Columns("contractlow").SetOrdinal(22)

                dtnew.Columns("type").SetOrdinal(23)
                dtnew.Columns("delta").SetOrdinal(24)
                dtnew.Columns("gamma").SetOrdinal(25)
                dtnew.Columns("theta").SetOrdinal(26)
                dtnew.Columns("rho").SetOrdinal(27)
                dtnew.Columns("vega").SetOrdinal(28)
                dtnew.Columns("impvol").SetOrdinal(29)
            Else
                dtnew.Columns("symbolstring").SetOrdinal(0)                    '0
                dtnew.Columns("datetime").SetOrdinal(1)                        '1
                dtnew.Columns("last").SetOrdinal(2)                            '2
                dtnew.Columns("change").SetOrdinal(3)                          '3
                dtnew.Columns("changepercent").SetOrdinal(4)                   '4
                dtnew.Columns("tick").SetOrdinal(5)                            '5

                dtnew.Columns("open").SetOrdinal(6)                            '6
                dtnew.Columns("high").SetOrdinal(7)                            '7
                dtnew.Columns("low").SetOrdinal(8)                             '8
                dtnew.Columns("prevclose").SetOrdinal(9)                       '9

                dtnew.Columns("bid").SetOrdinal(10)                            '10
                dtnew.Columns("ask").SetOrdinal(11)                            '11
                dtnew.Columns("bidsize").SetOrdinal(12)                        '12
                dtnew.Columns("asksize").SetOrdinal(13)                        '13
                dtnew.Columns("lastquotedatetime").SetOrdinal(14)  '14
                dtnew.Columns("contractvolume").SetOrdinal(15)
                dtnew.Columns("lasttradedatetime").SetOrdinal(16)

                dtnew.Columns("callput").SetOrdinal(17)
                dtnew.Columns("expirydate").SetOrdinal(18)
                dtnew.Columns("strike").SetOrdinal(19)
                dtnew.Columns("openinterest").SetOrdinal(20)
                dtnew.Columns("contracthigh").SetOrdinal(21)
                dtnew.Columns("contractlow").SetOrdinal(22)

                dtnew.Columns("type").SetOrdinal(23)
                dtnew.Columns("delta").SetOrdinal(24)
                dtnew.Columns("gamma").SetOrdinal(25)
                dtnew.Columns("theta").SetOrdinal(26)
                dtnew.Columns("rho").SetOrdinal(27)
                dtnew.Columns("vega").SetOrdinal(28)
                dtnew.Columns("impvol").SetOrdinal(29)
            End If
            Return dtnew
        Catch ex As Exception
            ' On failure the table comes back as far as reordering got, possibly only partly
            ' reordered, and the exception is not logged.
            Return dtnew
        End Try
    End Function
    ''' <summary>
    ''' Adds any of the thirty option-chain columns that the table lacks, as String columns whose
    ''' cells are DBNull in the existing rows. The passed table itself is modified and returned;
    ''' with no declared return type the caller receives it as Object.
    ''' </summary>
    Public Function checkIsOptionChainColumnExists(ByRef CmTable As DataTable)
        Dim ColumnsCount = CmTable.Columns.Count
        ' The loop body does not use i, so only the first pass can add anything; every later pass
        ' finds all thirty names present.
        For i = 0 To ColumnsCount
            ' DataColumnCollection.Contains ignores case, so an existing column named 'Last'
            ' counts as present and no second 'last' column is added.
            If Not CmTable.Columns.Contains("symbolstring") Then
                CmTable.Columns.Add(New DataColumn("symbolstring"))
            End If

            If Not CmTable.Columns.Contains("datetime") Then
                CmTable.Columns.Add(New DataColumn("datetime"))
            End If
            If Not CmTable.Columns.Contains("last") Then
                CmTable.Columns.Add(New DataColumn("last"))
            End If
            If Not CmTable.Columns.Contains("change") Then
                CmTable.Columns.Add(New DataColumn("change"))
            End If
            If Not CmTable.Columns.Contains("changepercent") Then
                CmTable.Columns.Add(New DataColumn("changepercent"))
            End If
            If Not CmTable.Columns.Contains("tick") Then
                CmTable.Columns.Add(New DataColumn("tick"))
            End If
            If Not CmTable.Columns.Contains("contractvolume") Then
                CmTable.Columns.Add(New DataColumn("contractvolume"))
            End If
            If Not CmTable.Columns.Contains("open") Then
                CmTable.Columns.Add(New DataColumn("open"))
            End If
            If Not CmTable.Columns.Contains("high") Then
                CmTable.Columns.Add(New DataColumn("high"))
            End If
            If Not CmTable.Columns.Contains("low") Then
                CmTable.Columns.Add(New DataColumn("low"))
            End If
            If Not CmTable.Columns.Contains("prevclose") Then
                CmTable.Columns.Add(New DataColumn("prevclose"))
            End If

            If Not CmTable.Columns.Contains("bid") Then
                CmTable.Columns.Add(New DataColumn("bid"))
            End If
            If Not CmTable.Columns.Contains("ask") Then
                CmTable.Columns.Add(New DataColumn("ask"))
            End If
            If Not CmTable.Columns.Contains("bidsize") Then
                CmTable.Columns.Add(New DataColumn("bidsize"))
            End If
            If Not CmTable.Columns.Contains("asksize") Then
                CmTable.Columns.Add(New DataColumn("asksize"))
            End If
            If Not CmTable.Columns.Contains("lastquotedatetime") Then
                CmTable.Columns.Add(New DataColumn("lastquotedatetime"))
            End If
            If Not CmTable.Columns.Contains("lasttradedatetime") Then
                CmTable.Columns.Add(New DataColumn("lasttradedatetime"))
            End If
            If Not CmTable.Columns.Contains("openinterest") Then
                CmTable.Columns.Add(New DataColumn("openinterest"))
            End If
            If Not CmTable.Columns.Contains("contracthigh") Then
                CmTable.Columns.Add(New DataColumn("contracthigh"))
            End If
            If Not CmTable.Columns.Contains("contractlow") Then
                CmTable.Columns.Add(New DataColumn("contractlow"))
            End If
            If Not CmTable.Columns.Contains("delta") Then
                CmTable.Columns.Add(New DataColumn("delta"))
            End If

            If Not CmTable.Columns.Contains("gamma") Then
                CmTable.Columns.Add(New DataColumn("gamma"))
            End If

            If Not CmTable.Columns.Contains("theta") Then
                CmTable.Columns.Add(New DataColumn("theta"))
            End If

            If Not CmTable.Columns.Contains("rho") Then
                CmTable.Columns.Add(New DataColumn("rho"))
            End If

            If Not CmTable.Columns.Contains("vega") Then
                CmTable.Columns.Add(New DataColumn("vega"))
            End If

            If Not CmTable.Columns.Contains("impvol") Then
                CmTable.Columns.Add(New DataColumn("impvol"))
            End If

            If Not CmTable.Columns.Contains("type") Then
                CmTable.Columns.Add(New DataColumn("type"))
            End If

            If Not CmTable.Columns.Contains("strike") Then
                CmTable.Columns.Add(New DataColumn("strike"))
            End If

            If Not CmTable.Columns.Contains("callput") Then
                CmTable.Columns.Add(New DataColumn("callput"))
            End If

            If Not CmTable.Columns.Contains("expirydate") Then
                CmTable.Columns.Add(New DataColumn("expirydate"))
            End If


        Next

        Return CmTable
    End Function
    ''' <summary>
    ''' Turns a method name and flat argument list into the table to print, sending structured
    ''' option-chain requests to helpers on the add-in module and everything else to GetList, then
    ''' reordering option-chain shaped results.
    ''' </summary>
    Public Function GetDataTableToPrint(ByVal method As String, ParamArray args() As String) As DataTable

        ' Matched on the lower-cased method, so any casing from the caller works; the request
        ' becomes getOptionQuotes with two pairs appended, e.g. {symbol, XYZ} becomes {symbol,
        ' XYZ, greeks, True, money, All}.
        If method.ToLower.Contains("getoptionchainstructured") Then
            Dim tmpMethod = "getOptionQuotes"
            Dim tmpArgs = args.ToList()
            tmpArgs.Add("greeks")
            tmpArgs.Add("True")
            tmpArgs.Add("money")
            tmpArgs.Add("All")


            Dim myresults As DataTable = GetList(tmpMethod, tmpArgs.ToArray)
            ' formatOptionChain shapes the raw quotes; the 30/25-column reordering further down is
            ' not applied on this branch.
            Return AddinModule.CurrentInstance.formatOptionChain(myresults)
        Else
            Dim myresults As DataTable
            ' Array Contains compares whole elements with case, so only an argument exactly equal
            ' to 'structured' selects this branch; args(1) is then the value of the first
            ' name/value pair.
            If args.Contains("structured") Then
                myresults = AddinModule.CurrentInstance.getFormattedOptionChain(args(1))
            ElseIf args.Contains("onlyExpirations") Then
                ' Passes the values of the first four pairs by position (indexes 1, 3, 5 and 7),
                ' so the request must carry at least four pairs in the order these helpers expect.
                myresults = AddinModule.CurrentInstance.getExpirationDates(args(1), args(3), args(5), args(7))

            ElseIf args.Contains("onlyStrikes") Then
                myresults = AddinModule.CurrentInstance.getStrikes(args(1), args(3), args(5), args(7))

            Else
                myresults = GetList(method, args)
            End If
            ' A table with exactly 30 or 25 columns is treated as an option chain and reordered by
            ' OptionChainSequence; any other width is returned as it came.
            If myresults IsNot Nothing Then If myresults.Columns.Count = 30 Or myresults.Columns.Count = 25 Then myresults = OptionChainSequence(myresults)
            Return myresults
        End If

    End Function
    ''' <summary>
    ''' Returns a new table whose dateColumnName column holds DateTime values, sorted ascending or
    ''' descending. Returns Nothing for an empty table, for a table whose first cell contains
    ''' 'Forbidden', and after logging any exception such as a missing column.
    ''' </summary>
    Public Function SortDataTableByDate(ByRef data As DataTable, ByVal dateColumnName As String, ByVal isAscending As Boolean, Optional rowsCount As Integer = 0) As DataTable
        Try
            ' The 'Forbidden' test only looks at the first column of the first row; a table that
            ' has it is treated as no data and not sorted.
            If data.Rows.Count > 0 AndAlso Not data.Rows(0).ItemArray(0).ToString.Contains("Forbidden") Then
                Dim myResults = data
                ' Rows are cut before sorting: with rowsCount 5 the first five rows of the input
                ' are kept and then reordered, not the five earliest or latest dates of the whole
                ' table; 0 or less keeps every row.
                If rowsCount > 0 Then myResults = data.TakeFirstRowsAndReturnNewDataTable(rowsCount)
                Dim maxTimeStampLen = myResults.Rows.OfType(Of DataRow).Max(Function(x) x(dateColumnName).ToString.Length)
                ' Typing the column as DateTime makes the sort chronological rather than textual,
                ' and lets the writers recognise the column by its type.
                Dim mydt = myResults.ApplyTypeToColumnAndReturnNewDataTable(Of DateTime)(dateColumnName)
                Dim MyDataTable = If(isAscending, mydt.SortAscAndReturnSortedDataTable(dateColumnName), mydt.SortDescAndReturnSortedDataTable(dateColumnName))

                Return MyDataTable
            End If
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes a table under the active cell with one array assignment and formats its date column
    ''' without the time of day; used by RequestSortedList when the sort column is named 'date'.
    ''' Returns an empty string on success so the caller can show its own text.
    ''' </summary>
    Public Function PrintListAssignToRangeNew(ByRef data As DataTable) As String
        Dim xlApp = AddinModule.CurrentInstance.ExcelApp
        ' Captured once at entry, so the headers go under the cell that was active when the call
        ' started.
        Dim ActiveCell As Excel.Range = xlApp.ActiveCell
        Try
            Dim TimeIndex As Integer = 1000
            ' The configuration check comes before the data check, so an unconfigured provider
            ' prints nothing even when a table was passed in.
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."
            If data Is Nothing OrElse data.Rows?.Count < 1 OrElse data.Columns?.Count < 1 Then
                Return "No Data Retrieved"
            End If


            For col As Integer = 0 To data.Columns.Count - 1
                ' A DateTime-typed column qualifies as well as a name containing 'time', which
                ' picks up a column named 'date' after SortDataTableByDate converted it.
                If data.Columns(col).ColumnName.Contains("time") OrElse data.Columns(col).DataType = GetType(DateTime) Then TimeIndex = col
                ' Headers go one row below the active cell, leaving the cell itself, which holds
                ' the calling formula, untouched.
                ActiveCell.Offset(1, col).Value2 = data.Columns(col).ColumnName
            Next

            ' The array has one more row than the table; ArrayToSeletion sizes its range from
            ' data.Rows.Count, so that spare row is never written.
            Dim arr As Object(,) = ConvertDataTableToArrayNew(data, TimeIndex)
            ArrayToSeletion(arr, data.Rows.Count, data.Columns.Count)

            Return String.Empty

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Array-based writer used by RequestList and RequestSortedList. It appends a row of DBNull to
    ''' the caller's table, switches Excel to manual calculation for the write and restores the
    ''' previous mode in Finally; with CheckStrike False the appended row is removed again before
    ''' the array is built.
    ''' </summary>
    Public Function PrintListAssignToRange(ByRef data As DataTable, Optional CheckStrike As Boolean = True) As String
        ' The blank row is added to the caller's own table, so after the call data.Rows.Count is
        ' one higher than before unless CheckStrike is False.
        Dim row As DataRow = data.NewRow()
        For i As Integer = 0 To data.Columns.Count - 1
            row(i) = DBNull.Value
        Next
        data.Rows.Add(row)

        Dim xlApp = AddinModule.CurrentInstance.ExcelApp
        ' Saved before the switch so the Finally block can put it back on every exit.
        Dim PrevPerfCalcState = xlApp.Calculation
        ' Manual calculation stops Excel from recalculating the workbook while the block of cells
        ' is being written.
        xlApp.Calculation = Excel.XlCalculation.xlCalculationManual
        Dim ActiveCell As Excel.Range = xlApp.ActiveCell
        Try
            Dim TimeIndex As Integer = 1000
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."
            ' Because the blank row was already added, a table that arrived with zero rows passes
            ' this check and prints its headers plus one blank line.
            If data Is Nothing OrElse data.Rows?.Count < 1 OrElse data.Columns?.Count < 1 Then
                Return "No Data Retrieved"
            End If

            Dim arr As Object(,)

            For col As Integer = 0 To data.Columns.Count - 1
                If data.Columns(col).ColumnName.Contains("time") OrElse data.Columns(col).DataType = GetType(DateTime) Then TimeIndex = col
                ActiveCell.Offset(1, col).Value2 = data.Columns(col).ColumnName
            Next
            ' Headers are already written, so dropping the appended row here changes only how many
            ' data rows reach the sheet.
            If (Not CheckStrike) Then data.Rows.RemoveAt(data.Rows.Count - 1)
            ' The appended row's DBNull cells are not Nothing, so they pass through as DBNull, and
            ' the time column's empty text stays an empty string.
            arr = ConvertDataTableToArray(data, TimeIndex)

            ' Row count is read after the optional removal, so the written range matches the rows
            ' actually kept.
            ArrayToSeletion(arr, data.Rows.Count, data.Columns.Count)

            Return String.Empty

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        Finally

            ' Runs on every exit path, including the early returns inside Try and any exception.
            xlApp.Calculation = PrevPerfCalcState
        End Try

    End Function
    ''' <summary>
    ''' Copies a table into a zero-based two-dimensional array, turning the time column into
    ''' date-only text through datetimevalueNew; items that are Nothing become the #NULL! error
    ''' value.
    ''' </summary>
    Private Function ConvertDataTableToArrayNew(ByRef data As DataTable, timecol As Integer) As Object(,)

        ' VB array bounds are upper indexes, so a 3-row, 4-column table yields a 4 x 4 array whose
        ' last row stays Nothing.
        Dim arr As Object(,) = New Object(data.Rows.Count, data.Columns.Count - 1) {}
        ' Built once and reused for every empty item instead of being created per cell.
        Dim errValue As Object = CVErr(AddinExpress.MSO.ADXxlCVError.xlErrNull)
        For j As Integer = 0 To data.Rows.Count - 1
            Dim row As DataRow = data.Rows(j)
            For i As Integer = 0 To data.Columns.Count - 1

                If i = timecol Then
                    arr(j, i) = datetimevalueNew(row(i).ToString())
                Else
                    ' If(row(i), errValue) replaces only Nothing; DBNull and all other values pass
                    ' through unchanged.
                    arr(j, i) = If(row(i), errValue)
                End If
            Next
        Next

        Return arr

    End Function

    ''' <summary>
    ''' Same as ConvertDataTableToArrayNew except that the time column keeps hours, minutes and
    ''' seconds, formatted by datetimevalue.
    ''' </summary>
    Private Function ConvertDataTableToArray(ByRef data As DataTable, timecol As Integer) As Object(,)

        Dim arr As Object(,) = New Object(data.Rows.Count, data.Columns.Count - 1) {}
        Dim errValue As Object = CVErr(AddinExpress.MSO.ADXxlCVError.xlErrNull)
        For j As Integer = 0 To data.Rows.Count - 1
            Dim row As DataRow = data.Rows(j)
            For i As Integer = 0 To data.Columns.Count - 1

                If i = timecol Then
                    arr(j, i) = datetimevalue(row(i).ToString())
                Else
                    arr(j, i) = If(row(i), errValue)
                End If
            Next
        Next

        Return arr

    End Function
    
    ''' <summary>
    ''' Returns the fetched and option-chain-ordered table as Object, or one of the strings 'No Data
    ''' Retrieved' and 'ERROR', so callers must test the type before use; nothing is written to the
    ''' sheet.
    ''' </summary>
    Public Function GetListReturnDataTable(ByVal Method As String, ByVal ParamArray Args() As String) As Object
        Dim xlApp = AddinModule.CurrentInstance.ExcelApp
        Dim ActiveCell As Excel.Range = xlApp.ActiveCell
        Try
            Dim TimeIndex As Integer = 1000
            Dim myresults As DataTable
            ' 'structured' must be an exact element of Args; Args(1), the value of the first pair,
            ' is then handed to getFormattedOptionChain.
            If Args.Contains("structured") Then
                myresults = AddinModule.CurrentInstance.getFormattedOptionChain(Args(1))
            Else
                myresults = GetList(Method, Args)
            End If

            If myresults Is Nothing OrElse myresults.Rows?.Count < 1 OrElse myresults.Columns?.Count < 1 Then
                Return "No Data Retrieved"
            End If

            ' Same 30-or-25-column test as GetDataTableToPrint.
            If myresults.Columns.Count = 30 Or myresults.Columns.Count = 25 Then
                myresults = OptionChainSequence(myresults)
            End If

            Return myresults
        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try
    End Function
    ''' <summary>
    ''' Fetches, reorders option chains, writes headers one row below the active cell and values
    ''' through ArrayToSeletion; unlike the other array writers it turns every slot still Nothing
    ''' into #NULL! before writing. Returns the method name on success.
    ''' </summary>
    Public Function PrintListAssignToRangeVBA(ByVal Method As String, ByVal ParamArray Args() As String) As String

        Dim xlApp = AddinModule.CurrentInstance.ExcelApp
        Dim ActiveCell As Excel.Range = xlApp.ActiveCell
        Try
            Dim TimeIndex As Integer = 1000

            Dim myresults As DataTable

            If Args.Contains("structured") Then
                myresults = AddinModule.CurrentInstance.getFormattedOptionChain(Args(1))
            Else
                myresults = GetList(Method, Args)
            End If

            If myresults Is Nothing OrElse myresults.Rows?.Count < 1 OrElse myresults.Columns?.Count < 1 Then
                Return "No Data Retrieved"
            End If

            If myresults.Columns.Count = 30 Or myresults.Columns.Count = 25 Then
                myresults = OptionChainSequence(myresults)
            End If


            ' One spare row, as in the other array builders; it is outside the range
            ' ArrayToSeletion writes.
            Dim arr As Object(,) = New Object(myresults.Rows.Count, myresults.Columns.Count - 1) {}

            For i As Integer = 0 To myresults.Columns.Count - 1
                ' Only the name test is used here, so a DateTime column whose name lacks 'time'
                ' keeps its values as they are.
                If myresults.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                ActiveCell.Offset(1, i).Value2 = myresults.Columns(i).ColumnName
            Next

            For j As Integer = 0 To myresults.Rows.Count - 1
                Dim curRow = myresults.Rows(j)
                For i As Integer = 0 To myresults.Columns.Count - 1
                    If i = TimeIndex Then
                        arr(j, i) = datetimevalue(curRow(i).ToString())
                    Else
                        arr(j, i) = curRow(i)
                    End If
                Next
            Next
            ' Runs after filling, so only slots never filled or holding Nothing change; DBNull
            ' values stay as they are.
            arr = InsertValuesWhereEmpty(arr)
            ArrayToSeletion(arr, myresults.Rows.Count, myresults.Columns.Count)
            Return Method
        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try

    End Function
    ''' <summary>
    ''' Replaces Nothing entries of a two-dimensional array in place with the #NULL! error value and
    ''' returns the same array; it expects two dimensions, since GetUpperBound(1) throws for a
    ''' one-dimensional array.
    ''' </summary>
    Private Function InsertValuesWhereEmpty(theArray As Array)
        For i = 0 To theArray.GetUpperBound(0) 'row
            For j = 0 To theArray.GetUpperBound(1) 'column
                Dim obj = theArray(i, j)
                If obj Is Nothing Then
                    theArray(i, j) = CVErr(AddinExpress.MSO.ADXxlCVError.xlErrNull)
                End If
            Next
        Next
        Return theArray
    End Function
    ''' <summary>
    ''' Writes a two-dimensional array in one Value2 assignment to a block starting two rows below
    ''' the current selection and spanning rows x columns cells, then releases the two corner Range
    ''' COM references.
    ''' </summary>
    Private Sub ArrayToSeletion(arr As Object, rows As Integer, columns As Integer)
        Dim array = DirectCast(arr, Object(,))
        ' Two rows down leaves the row directly under the active cell for the headers the callers
        ' write, when the selection starts at the active cell.
        Dim rng As Excel.Range = AddinModule.CurrentInstance.ExcelApp.Selection.Offset(2, 0)
        ' Far corner of the block: with rows 3 and columns 4 it lies 2 rows down and 3 columns
        ' right of rng, a 3 x 4 block; array rows or columns beyond that block are ignored by
        ' Excel.
        Dim myResultsPosition As Excel.Range = rng.Offset(rows - 1, columns - 1)

        ' A single bulk assignment replaces one COM call per cell; Range accepts the two corners
        ' in either order.
        AddinModule.CurrentInstance.ExcelApp.Range(myResultsPosition, rng).Value2 = array

        ' Explicit release drops the COM references now instead of waiting for the garbage
        ' collector.
        If Runtime.InteropServices.Marshal.IsComObject(myResultsPosition) Then Runtime.InteropServices.Marshal.ReleaseComObject(myResultsPosition)
        If Runtime.InteropServices.Marshal.IsComObject(rng) Then Runtime.InteropServices.Marshal.ReleaseComObject(rng)
    End Sub

    ''' <summary>
    ''' Produces a value Excel shows as a cell error: adding the error code to &amp;H800A0000 forms
    ''' the COM error code, and wrapping it in ErrorWrapper makes interop pass it as an error rather
    ''' than a number.
    ''' </summary>
    Public Function CVErr(xlError As AddinExpress.MSO.ADXxlCVError) As Object
        ' &H800A0000 is a negative Integer literal in VB, so adding a small error code stays
        ' within Integer range and CInt does not overflow.
        Dim i As Integer = CInt(&H800A0000 + xlError)
        Return New Runtime.InteropServices.ErrorWrapper(i)
    End Function
    ''' <summary>
    ''' Normalizes date text before it reaches a cell: anything DateTime.TryParse accepts under the
    ''' current culture is rewritten as MM/dd/yyyy HH:mm:ss; anything else, including an empty
    ''' string, is returned unchanged. Shared, so it needs no provider instance.
    ''' </summary>
    Public Shared Function datetimevalue(datetimestring As String) As Object
        Dim mytime As DateTime
        If DateTime.TryParse(datetimestring, mytime) Then
            ' The invariant culture fixes the separators in the output whatever the user's
            ' regional settings, while parsing still follows the current culture.
            Return (mytime).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return datetimestring
    End Function

    ''' <summary>
    ''' Writes a table below a given cell cell by cell: column names one row below it, values from
    ''' two rows below. recordCount 0 means all rows and larger values are clamped to the row count.
    ''' Returns an empty string, or 'No Data Retrieved' for Nothing and 'ERROR' after logging.
    ''' </summary>
    Public Function PrintListwithCallerAssignToRange(ByRef data As DataTable, ByRef myCaller As Excel.Range, recordCount As Integer, ByVal ParamArray Args() As String) As String

        Try
            Dim TimeIndex As Integer = 1000
            If data Is Nothing Then
                Return "No Data Retrieved"
            End If
            Dim myresults As Object(,)
            Dim startcell As Excel.Range
            Dim endrange As Excel.Range
            Dim MyStartingPointCell As Excel.Range
            For i As Integer = 0 To data.Columns.Count - 1
                If data.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                myCaller.Offset(1, i).Value = data.Columns(i).ColumnName
            Next

            ' ReDim gives an upper bound of Rows.Count, so the array holds one spare row below the
            ' table's rows.
            ReDim myresults(data.Rows.Count, data.Columns.Count - 1)

            ' Example: a 10-row table with recordCount 0 uses 10, recordCount 25 is clamped to 10,
            ' and recordCount 3 copies rows 0 to 2 only.
            If recordCount = 0 Then
                recordCount = data.Rows.Count
            Else
                If recordCount > data.Rows.Count Then recordCount = data.Rows.Count
            End If

            ' Slots for rows past recordCount are left Nothing; the write loop below turns them
            ' into 0.
            For j As Integer = 0 To recordCount - 1
                Dim row As DataRow = data.Rows(j)
                For i As Integer = 0 To data.Columns.Count - 1
                    If i = TimeIndex Then
                        myresults(j, i) = datetimevalue(row(i).ToString())
                    Else
                        myresults(j, i) = row(i)
                    End If
                Next
            Next

            ' Values start two rows below the caller, leaving the header row between them and the
            ' calling cell.
            startcell = myCaller.Offset(2, 0)
            MyStartingPointCell = startcell
            endrange = startcell.Offset(data.Rows.Count - 1, data.Columns.Count - 1)


            ' Every slot of the array is written, including the spare last row, so a 10-row table
            ' puts 11 rows on the sheet.
            For j1 As Integer = 0 To UBound(myresults, 1)
                For i1 As Integer = 0 To UBound(myresults, 2)
                    ' Only Nothing becomes 0; DBNull and all other values are written as they are.
                    If myresults(j1, i1) Is Nothing Then
                        MyStartingPointCell.Offset(j1, i1).Value = 0
                    Else
                        MyStartingPointCell.Offset(j1, i1).Value = myresults(j1, i1)
                    End If
                Next
            Next

            ' The string goes back through the Request* caller, which returns its own value to the
            ' cell.
            Return String.Empty ' we need nothing to be returned inside the cell

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try

    End Function
    ''' <summary>
    ''' Fetches and shapes a table like PrintListAssignToRangeVBA, writes only the column names
    ''' under MyCaller, and stores the value array in dataToPutfromFunction keyed by MyCaller
    ''' instead of writing it. Returns the method name, 'No Data Retrieved' for Nothing, or 'ERROR'
    ''' after logging.
    ''' </summary>
    Public Function StoreListwithCallerAssignToRange(ByVal Method As String, ByRef MyCaller As Excel.Range, RecordCount As Integer, ByVal ParamArray Args() As String) As String

        Try
            Dim TimeIndex As Integer = 1000

            Dim myresults As DataTable
            If Args.Contains("structured") Then
                myresults = AddinModule.CurrentInstance.getFormattedOptionChain(Args(1))
            Else
                myresults = GetList(Method, Args)
            End If

            ' Only Nothing is rejected; a table with no rows still writes its headers and stores
            ' an array that holds no values.
            If myresults Is Nothing Then
                Return "No Data Retrieved"
            End If

            If myresults.Columns.Count = 30 Or myresults.Columns.Count = 25 Then
                myresults = OptionChainSequence(myresults)
            End If


            For i As Integer = 0 To myresults.Columns.Count - 1
                If myresults.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                MyCaller.Offset(1, i).Value = myresults.Columns(i).ColumnName
            Next


            ' Sized for every row plus one spare, even when RecordCount asks for fewer; unused
            ' slots stay Nothing.
            Dim myresults1 As Object(,) = New Object(myresults.Rows.Count, myresults.Columns.Count - 1) {}


            ' After clamping, RecordCount is 0 only for a table with no rows, so the first branch
            ' then copies nothing.
            If RecordCount = 0 Then
                RecordCount = myresults.Rows.Count
            Else
                If RecordCount > myresults.Rows.Count Then RecordCount = myresults.Rows.Count
            End If
            If RecordCount = 0 Then

                For j As Integer = 0 To myresults.Rows.Count - 1
                    Dim row As DataRow = myresults.Rows(j)
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            myresults1(j, i) = datetimevalue(row(i).ToString())
                        Else
                            myresults1(j, i) = row(i)
                        End If
                    Next
                Next

            Else
                For j As Integer = 0 To RecordCount - 1
                    Dim row As DataRow = myresults.Rows(j)
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            myresults1(j, i) = datetimevalue(row(i).ToString())
                        Else
                            myresults1(j, i) = row(i)
                        End If
                    Next
                Next
            End If

            ' The stored array keeps the table's full height plus one spare row; only the first
            ' RecordCount rows carry values.
            dataToPutfromFunction.Add(MyCaller, myresults1)

            Return Method
        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try

    End Function
    ''' <summary>
    ''' Builds an in-memory ADO recordset with a client-side cursor whose fields mirror the table's
    ''' columns and whose records mirror its rows, for code that works with ADODB rather than
    ''' DataTable.
    ''' </summary>
    Function ConvertToRecordSet(inTable As DataTable) As ADODB.Recordset
        Dim result As ADODB.Recordset = New ADODB.Recordset()
        ' The cursor location has to be set before Open, and a client cursor lets the recordset
        ' exist without any connection.
        result.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        With result
            Dim resultFields As ADODB.Fields = .Fields
            Dim inColumns As DataColumnCollection = inTable.Columns

            For Each inColumn As DataColumn In inColumns
                ' Field types come from TranslateType; MaxLength becomes the defined size (-1 for
                ' a column with no limit), and AllowDBNull decides whether the field is marked
                ' nullable.
                resultFields.Append(inColumn.ColumnName, TranslateType(inColumn.DataType), inColumn.MaxLength,
                                If(inColumn.AllowDBNull, ADODB.FieldAttributeEnum.adFldIsNullable, ADODB.FieldAttributeEnum.adFldUnspecified), Nothing)
            Next

            ' Open with no source or connection creates an empty recordset over the appended
            ' fields, so every field must be appended before this call.
            .Open(, , ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic, 0)
            For Each inRow As DataRow In inTable.Rows
                ' AddNew starts a new record and the values are copied by column position; this
                ' works because the fields were appended in the table's column order.
                .AddNew()
                Dim columnCount As Integer = 0
                For columnCount = 0 To inColumns.Count - 1
                    resultFields(columnCount).Value = inRow(columnCount)
                Next
            Next
        End With

        Return result
    End Function

    ''' <summary>
    ''' Maps a .NET column type to an ADO data type by comparing its full type name; System.Decimal
    ''' maps to adCurrency, and any name not listed, such as System.String or System.Guid, falls
    ''' back to adVarChar.
    ''' </summary>
    Private Shared Function TranslateType(ByVal columnDataType As Reflection.IReflect) As ADODB.DataTypeEnum
        ' UnderlyingSystemType gives the runtime type behind the IReflect, whose ToString is the
        ' full name compared below.
        Select Case columnDataType.UnderlyingSystemType.ToString()
            Case "System.Boolean"
                Return ADODB.DataTypeEnum.adBoolean
            Case "System.Byte"
                Return ADODB.DataTypeEnum.adUnsignedTinyInt
            Case "System.Char"
                Return ADODB.DataTypeEnum.adChar
            Case "System.DateTime"
                Return ADODB.DataTypeEnum.adDate
            Case "System.Decimal"
                Return ADODB.DataTypeEnum.adCurrency
            Case "System.Double"
                Return ADODB.DataTypeEnum.adDouble
            Case "System.Int16"
                Return ADODB.DataTypeEnum.adSmallInt
            Case "System.Int32"
                Return ADODB.DataTypeEnum.adInteger
            Case "System.Int64"
                Return ADODB.DataTypeEnum.adBigInt
            Case "System.SByte"
                Return ADODB.DataTypeEnum.adTinyInt
            Case "System.Single"
                Return ADODB.DataTypeEnum.adSingle
            Case "System.UInt16"
                Return ADODB.DataTypeEnum.adUnsignedSmallInt
            Case "System.UInt32"
                Return ADODB.DataTypeEnum.adUnsignedInt
            Case "System.UInt64"
                Return ADODB.DataTypeEnum.adUnsignedBigInt
        End Select

        Return ADODB.DataTypeEnum.adVarChar
    End Function

    ''' <summary>
    ''' Writes a given table below MyCaller: column names one row below, then the values in one
    ''' Value assignment from two rows below. Returns the string 'True' on success, 'No Data
    ''' Retrieved' for Nothing, or 'ERROR' after logging.
    ''' </summary>
    Public Function PrintListwithCallerAssignToRangeWithDataTable(ByVal mydataTable As DataTable, ByRef MyCaller As Excel.Range, ByVal RecordCount As Integer, ByVal ParamArray Args() As String) As String
        Try
            Dim TimeIndex As Integer = 1000

            Dim myresults As DataTable = mydataTable
            If myresults Is Nothing Then
                Return "No Data Retrieved"
            End If
            ' One spare row, as in the other array builders; the target range covers only
            ' Rows.Count rows, so that row is never written.
            Dim myresults1 As Object(,) = New Object(myresults.Rows.Count, myresults.Columns.Count - 1) {}


            For i As Integer = 0 To myresults.Columns.Count - 1
                If myresults.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                MyCaller.Offset(1, i).Value = myresults.Columns(i).ColumnName
            Next

            ' RecordCount 0 copies every row; a positive value copies that many from the top, and
            ' the rest of the range is written empty because it still spans the whole table.
            If RecordCount = 0 Then
                For j As Integer = 0 To myresults.Rows.Count - 1
                    Dim row As DataRow = myresults.Rows(j)
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            myresults1(j, i) = datetimevalue(row(i).ToString())
                        Else
                            myresults1(j, i) = row(i)
                        End If
                    Next
                Next
            Else
                ' RecordCount is not clamped here, so a value above the row count makes Rows(j)
                ' throw and the call returns 'ERROR'.
                For j As Integer = 0 To RecordCount - 1
                    Dim row As DataRow = myresults.Rows(j)
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            myresults1(j, i) = datetimevalue(row(i).ToString())
                        Else
                            myresults1(j, i) = row(i)
                        End If
                    Next
                Next
            End If
            Dim startcell As Excel.Range = MyCaller.Offset(2, 0)
            Dim MyStartingPointCell As Excel.Range = startcell
            Dim endrange As Excel.Range = startcell.Offset(myresults.Rows.Count - 1, myresults.Columns.Count - 1)
            ' One assignment covers the whole block; Value is used here rather than Value2 as in
            ' ArrayToSeletion.
            AddinModule.CurrentInstance.ExcelApp.Range(MyStartingPointCell, endrange).Value = myresults1
            ' CStr(True) gives the text 'True'.
            Return CStr(True)
        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try
    End Function

    ''' <summary>
    ''' Fetches through GetList and writes the table under MyCaller one cell at a time: column names
    ''' one row below, values from two rows below; RecordCount 0 writes every row, otherwise the
    ''' first RecordCount rows. Returns the method name.
    ''' </summary>
    Public Function PrintListwithCaller(ByVal Method As String, ByRef MyCaller As Excel.Range, ByVal RecordCount As Integer, ByVal ParamArray Args() As String) As String

        Try
            Dim TimeIndex As Integer = 100
            Dim myresults As DataTable = GetList(Method, Args)
            If myresults Is Nothing Then
                Return "No Data Retrieved"
            End If

            For i As Integer = 0 To myresults.Columns.Count - 1
                ' As in the other writers, the last column whose name contains 'time'
                ' (case-sensitive) is the one date-formatted.
                If myresults.Columns(i).ColumnName.Contains("time") Then TimeIndex = i
                MyCaller.Offset(1, i).Value = myresults.Columns(i).ColumnName
            Next
            If RecordCount = 0 Then
                For j As Integer = 0 To myresults.Rows.Count - 1
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            MyCaller.Offset(j + 2, i).Value = datetimevalue(myresults.Rows(j)(i).ToString())
                        Else
                            MyCaller.Offset(j + 2, i).Value = myresults.Rows(j)(i)
                        End If
                    Next
                Next
            Else

                ' RecordCount is used as given, so a value above the row count makes Rows(j) throw
                ' and the call returns 'ERROR' after the earlier rows were written.
                For j As Integer = 0 To RecordCount - 1
                    For i As Integer = 0 To myresults.Columns.Count - 1
                        If i = TimeIndex Then
                            MyCaller.Offset(j + 2, i).Value = datetimevalue(myresults.Rows(j)(i).ToString())
                        Else
                            MyCaller.Offset(j + 2, i).Value = myresults.Rows(j)(i)
                        End If

                    Next
                Next
            End If


            Return Method

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERROR"
        End Try

    End Function
    ''' <summary>
    ''' Collects JProperty nodes whose names are in func.RelevantAttributes. Each slash-separated
    ''' path in func.RelevantNodes is first resolved against the root one segment at a time; when a
    ''' path resolves, every top-level property of the root is searched recursively. Returns Nothing
    ''' after logging if anything throws.
    ''' </summary>
    Function GetRelevantJProperties(jsonObj As JObject, func As DataSellerFunction) As JProperty()
        Try
            Dim list = New List(Of JProperty)
            For Each relevantNode As String In func.RelevantNodes
                ' Held as Object so the segment lookups below are late-bound indexer calls on
                ' whatever token the previous step returned.
                Dim obj = DirectCast(jsonObj, Object)
                ' Example: 'data/quote' is looked up as jsonObj('data') and then ('quote'); a
                ' missing key yields Nothing and ends the walk for that path.
                Dim relevantNodeArr = relevantNode.Split("/")
                For Each subNode As String In relevantNodeArr
                    obj = obj(subNode)
                    If obj Is Nothing Then Exit For
                Next

                ' The resolved node only decides whether to search; the search starts from the
                ' root's children and runs once per resolving path, so a property can appear in
                ' the list more than once.
                If obj IsNot Nothing Then
                    Dim children = jsonObj.Children(Of JProperty).ToArray
                    For Each child In children
                        GetRelevantJProperties(child, func, list)
                    Next
                End If
            Next
            Return list.ToArray
        Catch ex As Exception
            LogMessageToFile(ex)
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' Adds the property when its name is in func.RelevantAttributes, then descends into its
    ''' children both as tokens and as properties.
    ''' </summary>
    Private Sub GetRelevantJProperties(jsonObj As JProperty, func As DataSellerFunction, ByRef list As List(Of JProperty))
        If jsonObj.Name IsNot Nothing AndAlso func.RelevantAttributes.Contains(jsonObj.Name) Then list.Add(jsonObj)
        Dim props = jsonObj.Children(Of JProperty).Where(Function(x) x.Name IsNot Nothing AndAlso func.RelevantNodes.Contains(x.Name.ToString())).ToArray
        ' A JProperty holds exactly one child, its value, so Count is 1 and the descent runs for
        ' every property; recursion ends at tokens with no children.
        If jsonObj.Count > 0 Then
            ' Passing a JToken selects the JToken overload, which visits that token's own
            ' properties and tokens in turn.
            For Each token In jsonObj.Children(Of JToken).ToArray
                GetRelevantJProperties(token, func, list)
            Next

            For Each child In jsonObj.Children(Of JProperty).ToArray
                GetRelevantJProperties(child, func, list)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks a token's children: JProperty children go to the property overload, where matching
    ''' names are collected, and every child, properties included, also comes back through this
    ''' overload as a token.
    ''' </summary>
    Private Sub GetRelevantJProperties(jsonObj As JToken, func As DataSellerFunction, ByRef list As List(Of JProperty))
        If jsonObj.Count > 0 Then
            For Each child In jsonObj.Children(Of JProperty).ToArray
                GetRelevantJProperties(child, func, list)
            Next
            For Each token In jsonObj.Children(Of JToken).ToArray
                GetRelevantJProperties(token, func, list)
            Next
        End If
    End Sub

#Region " Cache Handling "
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''' Cache handling '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public ReadOnly Property CacheKeyBase As String
        Get
            ' Per-provider key stem made of the fixed text DataSeller_ and Prefix as given; the
            ' cache methods below build their keys through mycache.GetDatasellerKey instead.
            Return $"DataSeller_{Prefix}"
        End Get
    End Property

    ''' <summary>
    ''' Combines Prefix, symbol and metric through mycache.GetDatasellerKey; the public cache
    ''' methods upper-case symbol and metric first, so stored and looked-up keys agree whatever case
    ''' the caller used.
    ''' </summary>
    Private Function GetCacheKey(Symbol As String, Metric As String)
        Return mycache.GetDatasellerKey(Prefix, Symbol, Metric)
    End Function
    Public Sub AddToCache(ByVal Symbol As String, ByVal Metric As String, ByVal Value As Object)
        ' The third argument is passed to mycache.Add as True for every value this provider
        ' stores.
        mycache.Add(GetCacheKey(Symbol.ToUpper, Metric.ToUpper), Value, True)
    End Sub

    Public Overridable Function GetFromCache(Symbol As String, Metric As String) As Object
        ' The stored value goes through ConvertToAppropriateType before it is returned;
        ' RequestValue treats Nothing from here as a miss.
        Return ConvertToAppropriateType(mycache.GetCacheValue(GetCacheKey(Symbol.ToUpper, Metric.ToUpper)))
    End Function

    ''' <summary>
    ''' Removes every cache entry whose key starts with DATASELLER_ and the upper-cased Prefix,
    ''' writes the count to the debug output and returns True, or False after logging an exception.
    ''' </summary>
    Public Function ClearOwnCache()
        Try
            Dim CacheKey = $"DATASELLER_{Prefix.ToUpper}"
            Dim counter As Int16 = 0
            ' StartsWith is case-sensitive here, so only keys that begin with this exact
            ' upper-case text are removed.
            For Each item In mycache.Where(Function(x) x.Key.StartsWith(CacheKey))
                mycache.Remove(item.Key)
                counter += 1
            Next
            Debug.WriteLine($"Cleared {counter} items from {CacheKey} cache.")
            Return True
        Catch ex As Exception
            LogMessageToFile(ex)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Queues a symbol under a metric, creating the list when the key is missing or holds Nothing;
    ''' a symbol already queued for that metric is not added twice, and without a metric the key is
    ''' 'none'.
    ''' </summary>
    Public Sub APICallWaitListAdd(symbol As String, Optional metric As String = "none")
        If Not APICallWaitList.ContainsKey(metric) OrElse APICallWaitList(metric) Is Nothing Then APICallWaitList(metric) = New List(Of String)
        If Not APICallWaitList(metric).Contains(symbol) Then
            APICallWaitList(metric).Add(symbol)
        End If
    End Sub
    ''' <summary>
    ''' Replaces the dictionary instead of clearing it, so any reference taken to the old one still
    ''' sees the old entries.
    ''' </summary>
    Public Sub APICallWaitListReset()
        APICallWaitList = New Dictionary(Of String, List(Of String))
    End Sub
    ''' <summary>
    ''' Answers a symbol/metric lookup from the cache only; it never fetches. The order of checks
    ''' sets the reply: license, blank input, cached value, a cached SHORTNAME or SYMBOL entry for
    ''' the symbol ('NA'), a running refresh ('Refreshing', with the symbol queued), an unconfigured
    ''' provider, and otherwise 'Please Refresh'.
    ''' </summary>
    Public Overridable Function RequestValue(ByVal metric As String, ByVal symbol As String) As Object
        Try
            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            ' A blank metric or symbol gives an empty string rather than an error.
            If String.IsNullOrWhiteSpace(metric) OrElse String.IsNullOrWhiteSpace(symbol) Then Return ""

            ' Upper-cased and trimmed before the provider-specific conversion, so the cache key is
            ' built from the same normalized form each time.
            symbol = ConvertSyntaxString(symbol.ToUpper().Trim())

            metric = metric.ToUpper().Trim()

            ' get value from cache
            Dim value As Object = GetFromCache(symbol, metric)
            ' A cached value wins over every later check, including the configuration check.
            If value IsNot Nothing Then Return value
            
            ' Builds this symbol's key and swaps the metric's text inside it for SHORTNAME or
            ' SYMBOL; if either entry exists, the cache holds data for the symbol but nothing for
            ' this metric, and 'NA' is returned.
            If mycache.Contains(GetCacheKey(symbol.ToUpper, metric.ToUpper).ToUpper().Replace(metric.ToUpper(), "SHORTNAME")) OrElse
           mycache.Contains(GetCacheKey(symbol.ToUpper, metric.ToUpper).ToUpper().Replace(metric.ToUpper(), "SYMBOL")) Then
                Return "NA"
            End If

            ' During a refresh the symbol is queued under the requested metric.
            If RefreshingData Then
                APICallWaitListAdd(symbol, metric)
                Return "Refreshing"
            End If

            ' Checked after the cache, so values already cached are still served when the provider
            ' is not configured.
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."
            
            ' Reached when nothing is cached and no refresh is running; this method itself does
            ' not fetch.
            Return "Please Refresh"


        Catch ex As Exception
            LogMessageToFile(ex)
            ' Any exception is logged and reported as 'ERR'.
            Return "ERR"
        End Try
    End Function
    
    ''' <summary>
    ''' Sorts a list by a date column before writing it under the active cell: it validates the
    ''' call, asks before overwriting, builds the table with GetDataTableToPrint, sorts it with
    ''' SortDataTableByDate and writes it with the date-only writer for a column named 'date' or the
    ''' date-time writer otherwise. Returns the upper-cased method name on success or the writer's
    ''' message.
    ''' </summary>
    Public Overridable Function RequestSortedList(ByVal method As String, ByVal dateColumnName As String, sortAscending As Boolean,
                                                  Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                                  Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                                  Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                                  Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                                  Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                                  Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                                  Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                                  Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                                  Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                                  Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                                  Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                                  Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                                  Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                                  Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                                  Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object
        Try
            ' The name of the method that called this one is the key for the overwrite approval,
            ' so each calling wrapper has its own approval state.
            Dim myFuncName = New StackFrame(1).GetMethod.Name
            Dim NeedApproval As Boolean = ExcelFunctionContainer.NeedUserApproval(myFuncName)
            If (Not Licensing.IsLicenseValid()) Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            If String.IsNullOrWhiteSpace(method) Then Return ""
            method = method.ToUpper()
            ' Requires exactly one catalog entry with this name; HELP is accepted without one.
            If method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = method.ToUpper()).Count() <> 1 Then Return $"Method '{method}' is not valid."

            ' The calling cell, used as an Excel range; its Formula and Value drive the gate
            ' below.
            Dim XLL = XLLModule1.XLLContainer.GetCallerAddress()
            ' Fetches only when no cached value is expected, the function wizard is not in use and
            ' the active cell holds the same formula as the calling cell; Not (a <> b) is plain
            ' equality. Any other call returns the caller's current value without fetching.
            If (Not ExpectingCacheValue) AndAlso
               (Not XLLModule1.CurrentInstance.IsInFunctionWizard) AndAlso
               (AddinModule.CurrentInstance.ExcelApp.ActiveCell IsNot Nothing) AndAlso
               (Not String.IsNullOrWhiteSpace(CStr(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula))) AndAlso
               (Not (AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula <> XLL.Formula)) Then

                ' An odd argument count throws inside GetArguments, and the Catch returns 'ERR - '
                ' followed by the usage text.
                Dim Args = GetArguments(Arg1, ArgVal1, Arg2, ArgVal2, Arg3, ArgVal3, Arg4, ArgVal4,
                                    Arg5, ArgVal5, Arg6, ArgVal6, Arg7, ArgVal7, Arg8, ArgVal8,
                                    Arg9, ArgVal9, Arg10, ArgVal10, Arg11, ArgVal11, Arg12, ArgVal12,
                                    Arg13, ArgVal13, Arg14, ArgVal14, Arg15, ArgVal15)

                ' Asks before overwriting the cells below the active cell when this function needs
                ' approval and the warning setting is on; the answer is recorded with
                ' SetApprovalStatus, True after No and False after Yes.
                If NeedApproval AndAlso My.Settings.qm_show_data_replace_warning Then
                    Dim resp = MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" & vbCrLf & vbCrLf & "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia")
                    If resp = MsgBoxResult.No Then
                        ExcelFunctionContainer.SetApprovalStatus(myFuncName, True)
                        Return "Cancelled"
                    End If

                    ExcelFunctionContainer.SetApprovalStatus(myFuncName, False)
                End If
                Dim myresultsFromDBCOM As DataTable = GetDataTableToPrint(method, Args.ToArray)

                ' A table with no columns or no rows stops here with a message; Nothing from
                ' GetDataTableToPrint throws on this line and comes back through the Catch.
                If myresultsFromDBCOM.Columns.Count <= 0 OrElse myresultsFromDBCOM.Rows.Count <= 0 Then Return "No data to display"

                ' No row count is passed, so every fetched row is sorted and written.
                Dim SortedResult As DataTable = SortDataTableByDate(myresultsFromDBCOM, dateColumnName, sortAscending)
                Dim printresult As String = ""
                ' A sort column named 'date' in any case gets date-only formatting; any other name
                ' keeps the time of day.
                If dateColumnName.ToLower() = "date" Then
                    printresult = PrintListAssignToRangeNew(SortedResult)
                Else
                    printresult = PrintListAssignToRange(SortedResult)
                End If

                ' The writers return an empty string on success, which is replaced here by the
                ' method name for the cell to show.
                Return If(String.IsNullOrEmpty(printresult), method.ToUpper(), printresult)
            End If


            Return XLL.Value

        Catch ex As Exception
            LogMessageToFile(ex)
            ' Unlike the VBA entry points, the exception text is included in the reply.
            Return $"ERR - {ex.Message}"
        End Try
    End Function

    ''' <summary>
    ''' Date-only counterpart of datetimevalue: parsed text becomes MM/dd/yyyy with the time of day
    ''' dropped; text that does not parse comes back unchanged.
    ''' </summary>
    Public Function datetimevalueNew(datetimestring As String) As Object
        Dim mytime As DateTime
        If DateTime.TryParse(datetimestring, mytime) Then
            Return (mytime).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return datetimestring
    End Function

    ''' <summary>
    ''' Main list call written under the active cell: it validates, passes the same calling-cell
    ''' gate as RequestSortedList plus a check that the function wizard is not open, asks before
    ''' overwriting, builds the table with GetDataTableToPrint, applies a pending ColumnsFilter and
    ''' writes with PrintListAssignToRange. Returns the upper-cased method name or the writer's
    ''' message.
    ''' </summary>
    Public Overridable Function RequestList(ByVal method As String,
                                            Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                            Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                            Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                            Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                            Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                            Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                            Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                            Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                            Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                            Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                            Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                            Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                            Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                            Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                            Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object
        Try
            Dim myFuncName = New StackFrame(1).GetMethod.Name
            Dim NeedApproval As Boolean = ExcelFunctionContainer.NeedUserApproval(myFuncName)
            If (Not Licensing.IsLicenseValid()) Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            If String.IsNullOrWhiteSpace(method) Then Return ""
            method = method.ToUpper()

            ' GETOPTIONCHAINSTRUCTURED skips the catalog check because GetDataTableToPrint turns
            ' it into a getOptionQuotes request.
            If method <> "GETOPTIONCHAINSTRUCTURED" Then
                If method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = method.ToUpper()).Count() <> 1 Then Return $"Method '{method}' is not valid."
            End If

            Dim XLL = XLLModule1.XLLContainer.GetCallerAddress()
            ' Same conditions as the RequestSortedList gate, with IsFunctionWizardOpen as an extra
            ' test at the end.
            If (Not ExpectingCacheValue) AndAlso
               (Not XLLModule1.CurrentInstance.IsInFunctionWizard) AndAlso
               (AddinModule.CurrentInstance.ExcelApp.ActiveCell IsNot Nothing) AndAlso
               (Not String.IsNullOrWhiteSpace(CStr(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula))) AndAlso
               (Not (AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula <> XLL.Formula)) AndAlso
               (Not XLLModule1.XLLContainer.IsFunctionWizardOpen) Then

                Dim Args = GetArguments(Arg1, ArgVal1, Arg2, ArgVal2, Arg3, ArgVal3, Arg4, ArgVal4,
                                        Arg5, ArgVal5, Arg6, ArgVal6, Arg7, ArgVal7, Arg8, ArgVal8,
                                        Arg9, ArgVal9, Arg10, ArgVal10, Arg11, ArgVal11, Arg12, ArgVal12,
                                        Arg13, ArgVal13, Arg14, ArgVal14, Arg15, ArgVal15)

                If NeedApproval AndAlso My.Settings.qm_show_data_replace_warning Then
                    Dim resp = MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" & vbCrLf & vbCrLf & "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia")
                    If resp = MsgBoxResult.No Then
                        ExcelFunctionContainer.SetApprovalStatus(myFuncName, True)
                        Return "Cancelled"
                    End If

                    ExcelFunctionContainer.SetApprovalStatus(myFuncName, False)
                End If
                Dim myresultsFromDBCOM As DataTable = GetDataTableToPrint(method, Args.ToArray)
                ' The pattern is copied and the property cleared before filtering, so it does not
                ' carry over to the next call even if filtering throws.
                If ColumnsFilter IsNot Nothing Then
                    Dim strPattern As String = ColumnsFilter
                    ColumnsFilter = Nothing
                    ' FilterDataTableColumns receives the saved pattern and returns the table that
                    ' is printed.
                    myresultsFromDBCOM = XLLModule1.XLLContainer.FilterDataTableColumns(myresultsFromDBCOM, strPattern)
                End If
                'Print myresults that are returned
                Dim printresult As String = ""
                ' When the calling method is named Strikes, the writer drops the blank row it
                ' appends; for every other caller that row is written too.
                If myFuncName = "Strikes" Then
                    printresult = PrintListAssignToRange(myresultsFromDBCOM, False)
                Else
                    printresult = PrintListAssignToRange(myresultsFromDBCOM)
                End If
                ' An empty reply from the writer means success and is replaced by the method name.
                Return If(String.IsNullOrEmpty(printresult), method.ToUpper(), printresult)
            End If
            Return XLL.Value

        Catch ex As Exception
            LogMessageToFile(ex)
            Return $"ERR - {ex.Message}"
        End Try
    End Function

    ''' <summary>
    ''' Flattens up to fifteen name/value pairs into one array in order, skipping pairs whose name
    ''' is blank and leaving out blank values, then normalizes symbol values. Throws the usage
    ''' message when the resulting length is odd.
    ''' </summary>
    Private Function GetArguments(Arg1 As String, ArgVal1 As String,
                                  Arg2 As String, ArgVal2 As String,
                                  Arg3 As String, ArgVal3 As String,
                                  Arg4 As String, ArgVal4 As String,
                                  Arg5 As String, ArgVal5 As String,
                                  Arg6 As String, ArgVal6 As String,
                                  Arg7 As String, ArgVal7 As String,
                                  Arg8 As String, ArgVal8 As String,
                                  Arg9 As String, ArgVal9 As String,
                                  Arg10 As String, ArgVal10 As String,
                                  Arg11 As String, ArgVal11 As String,
                                  Arg12 As String, ArgVal12 As String,
                                  Arg13 As String, ArgVal13 As String,
                                  Arg14 As String, ArgVal14 As String,
                                  Arg15 As String, ArgVal15 As String) As String()
        Dim Args As New List(Of String)
        ' A pair with a blank name is dropped even when its value is filled, so later pairs simply
        ' move up.
        If Not String.IsNullOrWhiteSpace(Arg1) Then
            Args.Add(Arg1)
            ' A name with a blank value adds only the name, which makes the count odd: (symbol,
            ' blank) and (limit, 5) give [symbol, limit, 5] and the call is rejected.
            If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
        End If
        If Not String.IsNullOrWhiteSpace(Arg2) Then
            Args.Add(Arg2)
            If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
        End If
        If Not String.IsNullOrWhiteSpace(Arg3) Then
            Args.Add(Arg3)
            If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
        End If
        If Not String.IsNullOrWhiteSpace(Arg4) Then
            Args.Add(Arg4)
            If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
        End If
        If Not String.IsNullOrWhiteSpace(Arg5) Then
            Args.Add(Arg5)
            If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
        End If
        If Not String.IsNullOrWhiteSpace(Arg6) Then
            Args.Add(Arg6)
            If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
        End If
        If Not String.IsNullOrWhiteSpace(Arg7) Then
            Args.Add(Arg7)
            If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
        End If
        If Not String.IsNullOrWhiteSpace(Arg8) Then
            Args.Add(Arg8)
            If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
        End If
        If Not String.IsNullOrWhiteSpace(Arg9) Then
            Args.Add(Arg9)
            If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
        End If
        If Not String.IsNullOrWhiteSpace(Arg10) Then
            Args.Add(Arg10)
            If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
        End If
        If Not String.IsNullOrWhiteSpace(Arg11) Then
            Args.Add(Arg11)
            If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
        End If
        If Not String.IsNullOrWhiteSpace(Arg12) Then
            Args.Add(Arg12)
            If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
        End If
        If Not String.IsNullOrWhiteSpace(Arg13) Then
            Args.Add(Arg13)
            If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
        End If
        If Not String.IsNullOrWhiteSpace(Arg14) Then
            Args.Add(Arg14)
            If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
        End If
        If Not String.IsNullOrWhiteSpace(Arg15) Then
            Args.Add(Arg15)
            If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
        End If
        ' Count Mod 2 is converted to Boolean, so any odd count is True and throws.
        If Args.Count Mod 2 Then Throw New Exception("Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)")

        If (Args.Count >= 2) Then
            ' Odd indexes hold values; each is checked against the name just before it.
            For i = 1 To Args.Count - 1
                If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                    ' The name test ignores case: a SYMBOL value goes through ConvertSyntaxString
                    ' whole, while a SYMBOLS value is split on commas, each part converted and the
                    ' parts joined again with commas.
                    If (Args(i - 1).ToUpper() = "SYMBOL") Then
                        Args(i) = ConvertSyntaxString(Args(i))
                    ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                        ' Split keeps spaces, so 'A, B' converts ' B' with its leading space.
                        Dim strArray As String() = Args(i).Split(",")
                        For counter = 0 To strArray.Count - 1
                            strArray(counter) = ConvertSyntaxString(strArray(counter))
                        Next
                        Args(i) = String.Join(",", strArray)
                    End If
                End If
            Next
        End If


        Return Args.ToArray
    End Function


    ''' <summary>
    ''' Returns the fetched table, or a message string, without touching the sheet and without the
    ''' calling-cell gate; its argument handling repeats GetArguments except that an odd count
    ''' returns the usage text instead of throwing.
    ''' </summary>
    Public Overridable Function RequestListVBAReturnDataTable(ByVal Method As String,
                                            Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                            Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                            Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                            Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                            Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                            Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                            Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                            Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                            Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                            Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                            Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                            Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                            Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                                       Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                            Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object

        Try

            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            ' Unlike RequestList, the configuration is checked before anything is fetched.
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."

            If String.IsNullOrWhiteSpace(Method) Then Return ""
            Method = Method.ToUpper()
            ' No exception for GETOPTIONCHAINSTRUCTURED here, so that method must be in the
            ' catalog to get past this line.
            If Method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = Method.ToUpper()).Count() <> 1 Then Return $"Method '{Method}' is not valid."

            Dim Args As New List(Of String)
            If Not String.IsNullOrWhiteSpace(Arg1) Then
                Args.Add(Arg1)
                If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
            End If
            If Not String.IsNullOrWhiteSpace(Arg2) Then
                Args.Add(Arg2)
                If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
            End If
            If Not String.IsNullOrWhiteSpace(Arg3) Then
                Args.Add(Arg3)
                If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
            End If
            If Not String.IsNullOrWhiteSpace(Arg4) Then
                Args.Add(Arg4)
                If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
            End If
            If Not String.IsNullOrWhiteSpace(Arg5) Then
                Args.Add(Arg5)
                If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
            End If
            If Not String.IsNullOrWhiteSpace(Arg6) Then
                Args.Add(Arg6)
                If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
            End If
            If Not String.IsNullOrWhiteSpace(Arg7) Then
                Args.Add(Arg7)
                If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
            End If
            If Not String.IsNullOrWhiteSpace(Arg8) Then
                Args.Add(Arg8)
                If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
            End If
            If Not String.IsNullOrWhiteSpace(Arg9) Then
                Args.Add(Arg9)
                If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
            End If
            If Not String.IsNullOrWhiteSpace(Arg10) Then
                Args.Add(Arg10)
                If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
            End If
            If Not String.IsNullOrWhiteSpace(Arg11) Then
                Args.Add(Arg11)
                If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
            End If
            If Not String.IsNullOrWhiteSpace(Arg12) Then
                Args.Add(Arg12)
                If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
            End If
            If Not String.IsNullOrWhiteSpace(Arg13) Then
                Args.Add(Arg13)
                If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
            End If
            If Not String.IsNullOrWhiteSpace(Arg14) Then
                Args.Add(Arg14)
                If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
            End If
            If Not String.IsNullOrWhiteSpace(Arg15) Then
                Args.Add(Arg15)
                If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
            End If

            ' An odd count comes back as the usage text rather than an exception.
            If Args.Count Mod 2 Then Return "Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)"

            If (Args.Count >= 2) Then
                For i = 1 To Args.Count - 1
                    If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                        If (Args(i - 1).ToUpper() = "SYMBOL") Then
                            Args(i) = ConvertSyntaxString(Args(i))
                        ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                            Dim strArray As String() = Args(i).Split(",")
                            For counter = 0 To strArray.Count - 1
                                strArray(counter) = ConvertSyntaxString(strArray(counter))
                            Next
                            Args(i) = String.Join(",", strArray)
                        End If
                    End If
                Next
            End If
            ' GetListReturnDataTable handles only the 'structured' argument itself and otherwise
            ' calls GetList directly, without the getoptionchainstructured rewrite.
            Return GetListReturnDataTable(Method, Args.ToArray)
        Catch ex As Exception
            LogMessageToFile(ex)
            ' Any exception is logged and reported as 'ERR' without its message.
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' Same validation and argument handling as RequestListVBAReturnDataTable, but writes the
    ''' result under the active cell through PrintListAssignToRangeVBA, with no approval prompt and
    ''' no calling-cell gate.
    ''' </summary>
    Public Overridable Function RequestListVBA(ByVal Method As String,
                                            Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                            Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                            Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                            Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                            Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                            Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                            Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                            Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                            Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                            Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                            Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                            Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                            Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                                       Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                            Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object

        Try

            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            ' The configuration check comes before validation, so an unconfigured provider answers
            ' with the setup message even for an invalid method.
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."

            If String.IsNullOrWhiteSpace(Method) Then Return ""
            Method = Method.ToUpper()
            If Method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = Method.ToUpper()).Count() <> 1 Then Return $"Method '{Method}' is not valid."

            Dim Args As New List(Of String)
            If Not String.IsNullOrWhiteSpace(Arg1) Then
                Args.Add(Arg1)
                If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
            End If
            If Not String.IsNullOrWhiteSpace(Arg2) Then
                Args.Add(Arg2)
                If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
            End If
            If Not String.IsNullOrWhiteSpace(Arg3) Then
                Args.Add(Arg3)
                If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
            End If
            If Not String.IsNullOrWhiteSpace(Arg4) Then
                Args.Add(Arg4)
                If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
            End If
            If Not String.IsNullOrWhiteSpace(Arg5) Then
                Args.Add(Arg5)
                If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
            End If
            If Not String.IsNullOrWhiteSpace(Arg6) Then
                Args.Add(Arg6)
                If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
            End If
            If Not String.IsNullOrWhiteSpace(Arg7) Then
                Args.Add(Arg7)
                If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
            End If
            If Not String.IsNullOrWhiteSpace(Arg8) Then
                Args.Add(Arg8)
                If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
            End If
            If Not String.IsNullOrWhiteSpace(Arg9) Then
                Args.Add(Arg9)
                If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
            End If
            If Not String.IsNullOrWhiteSpace(Arg10) Then
                Args.Add(Arg10)
                If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
            End If
            If Not String.IsNullOrWhiteSpace(Arg11) Then
                Args.Add(Arg11)
                If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
            End If
            If Not String.IsNullOrWhiteSpace(Arg12) Then
                Args.Add(Arg12)
                If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
            End If
            If Not String.IsNullOrWhiteSpace(Arg13) Then
                Args.Add(Arg13)
                If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
            End If
            If Not String.IsNullOrWhiteSpace(Arg14) Then
                Args.Add(Arg14)
                If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
            End If
            If Not String.IsNullOrWhiteSpace(Arg15) Then
                Args.Add(Arg15)
                If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
            End If
            If Args.Count Mod 2 Then Return "Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)"

            If (Args.Count >= 2) Then
                For i = 1 To Args.Count - 1
                    If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                        If (Args(i - 1).ToUpper() = "SYMBOL") Then
                            Args(i) = ConvertSyntaxString(Args(i))
                        ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                            Dim strArray As String() = Args(i).Split(",")
                            For counter = 0 To strArray.Count - 1
                                strArray(counter) = ConvertSyntaxString(strArray(counter))
                            Next
                            Args(i) = String.Join(",", strArray)
                        End If
                    End If
                Next
            End If
            ' Returns whatever PrintListAssignToRangeVBA returns, the method name on success.
            Return PrintListAssignToRangeVBA(Method, Args.ToArray)
        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' Sorted list written at the calling cell rather than the active cell: after the same gate as
    ''' RequestSortedList it sorts by dateColumnName (default startdatetime, descending), keeping
    ''' the first recordCount rows when that is positive, and writes through
    ''' PrintListwithCallerAssignToRange. Returns the method name whether or not the write
    ''' succeeded.
    ''' </summary>
    Public Overridable Function RequestListDynamic(ByVal method As String, Optional recordCount As Integer = 0, Optional dateColumnName As String = "startdatetime", Optional sortAscending As Boolean = False,
                                        Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                        Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                        Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                        Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                        Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                        Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                        Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                        Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                        Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                        Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                        Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                        Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                        Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                               Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                        Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object
        Try



            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."

            If String.IsNullOrWhiteSpace(method) Then Return ""
            method = method.ToUpper()
            If method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = method.ToUpper()).Count() <> 1 Then Return $"Method '{method}' is not valid."

            Dim XLL = XLLModule1.XLLContainer.GetCallerAddress()
            ' Same calling-cell gate as RequestSortedList; on any other call the caller's current
            ' value is returned and nothing is fetched.
            If (Not ExpectingCacheValue) AndAlso
               (Not XLLModule1.CurrentInstance.IsInFunctionWizard) AndAlso
               (AddinModule.CurrentInstance.ExcelApp.ActiveCell IsNot Nothing) AndAlso
               (Not String.IsNullOrWhiteSpace(CStr(AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula))) AndAlso
               (Not (AddinModule.CurrentInstance.ExcelApp.ActiveCell.Formula <> XLL.Formula)) Then

                Dim Args As New List(Of String)
                If Not String.IsNullOrWhiteSpace(Arg1) Then
                    Args.Add(Arg1)
                    If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
                End If
                If Not String.IsNullOrWhiteSpace(Arg2) Then
                    Args.Add(Arg2)
                    If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
                End If
                If Not String.IsNullOrWhiteSpace(Arg3) Then
                    Args.Add(Arg3)
                    If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
                End If
                If Not String.IsNullOrWhiteSpace(Arg4) Then
                    Args.Add(Arg4)
                    If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
                End If
                If Not String.IsNullOrWhiteSpace(Arg5) Then
                    Args.Add(Arg5)
                    If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
                End If
                If Not String.IsNullOrWhiteSpace(Arg6) Then
                    Args.Add(Arg6)
                    If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
                End If
                If Not String.IsNullOrWhiteSpace(Arg7) Then
                    Args.Add(Arg7)
                    If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
                End If
                If Not String.IsNullOrWhiteSpace(Arg8) Then
                    Args.Add(Arg8)
                    If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
                End If
                If Not String.IsNullOrWhiteSpace(Arg9) Then
                    Args.Add(Arg9)
                    If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
                End If
                If Not String.IsNullOrWhiteSpace(Arg10) Then
                    Args.Add(Arg10)
                    If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
                End If
                If Not String.IsNullOrWhiteSpace(Arg11) Then
                    Args.Add(Arg11)
                    If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
                End If
                If Not String.IsNullOrWhiteSpace(Arg12) Then
                    Args.Add(Arg12)
                    If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
                End If
                If Not String.IsNullOrWhiteSpace(Arg13) Then
                    Args.Add(Arg13)
                    If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
                End If
                If Not String.IsNullOrWhiteSpace(Arg14) Then
                    Args.Add(Arg14)
                    If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
                End If
                If Not String.IsNullOrWhiteSpace(Arg15) Then
                    Args.Add(Arg15)
                    If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
                End If

                ' Inside the gate an odd count returns the usage text rather than throwing.
                If Args.Count Mod 2 Then Return "Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)"

                If (Args.Count >= 2) Then
                    For i = 1 To Args.Count - 1
                        If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                            If (Args(i - 1).ToUpper() = "SYMBOL") Then
                                Args(i) = ConvertSyntaxString(Args(i))
                            ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                                Dim strArray As String() = Args(i).Split(",")
                                For counter = 0 To strArray.Count - 1
                                    strArray(counter) = ConvertSyntaxString(strArray(counter))
                                Next
                                Args(i) = String.Join(",", strArray)
                            End If
                        End If
                    Next
                End If


                ' Unlike RequestSortedList, no approval is asked before overwriting.
                Dim myresultsFromDBCOM As DataTable = GetDataTableToPrint(method, Args.ToArray)

                ' recordCount cuts before sorting, so with recordCount 5 the first five fetched
                ' rows are the ones sorted and written.
                Dim SortedResult As DataTable = SortDataTableByDate(myresultsFromDBCOM, dateColumnName, sortAscending, recordCount)
                ' The calling cell is the anchor: column names one row below it, values from two
                ' rows below; the writer's reply is not used.
                PrintListwithCallerAssignToRange(SortedResult, XLL, recordCount, Args.ToArray)
                Return method
            End If

            Return XLL.Value

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' Unsorted list written at the calling cell with no gate and no approval prompt: the fetched
    ''' table is cut to its first RecordCount rows and written through
    ''' PrintListwithCallerAssignToRange, and the method name is returned.
    ''' </summary>
    Public Overridable Function RequestListDataTable(ByVal Method As String, Optional RecordCount As Integer = 0,
                                        Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                        Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                        Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                        Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                        Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                        Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                        Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                        Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                        Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                        Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                        Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                        Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                        Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                               Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                        Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object
        Try

            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."

            If String.IsNullOrWhiteSpace(Method) Then Return ""
            Method = Method.ToUpper()
            ' As in RequestList, GETOPTIONCHAINSTRUCTURED bypasses the catalog check so
            ' GetDataTableToPrint can rewrite it.
            If Method <> "GETOPTIONCHAINSTRUCTURED" Then If Method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = Method.ToUpper()).Count() <> 1 Then Return $"Method '{Method}' is not valid."

            ' The calling cell is read before any argument is processed; it is the anchor for the
            ' write below.
            Dim XLL = XLLModule1.XLLContainer.GetCallerAddress()
            Dim Args As New List(Of String)
            If Not String.IsNullOrWhiteSpace(Arg1) Then
                Args.Add(Arg1)
                If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
            End If
            If Not String.IsNullOrWhiteSpace(Arg2) Then
                Args.Add(Arg2)
                If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
            End If
            If Not String.IsNullOrWhiteSpace(Arg3) Then
                Args.Add(Arg3)
                If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
            End If
            If Not String.IsNullOrWhiteSpace(Arg4) Then
                Args.Add(Arg4)
                If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
            End If
            If Not String.IsNullOrWhiteSpace(Arg5) Then
                Args.Add(Arg5)
                If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
            End If
            If Not String.IsNullOrWhiteSpace(Arg6) Then
                Args.Add(Arg6)
                If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
            End If
            If Not String.IsNullOrWhiteSpace(Arg7) Then
                Args.Add(Arg7)
                If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
            End If
            If Not String.IsNullOrWhiteSpace(Arg8) Then
                Args.Add(Arg8)
                If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
            End If
            If Not String.IsNullOrWhiteSpace(Arg9) Then
                Args.Add(Arg9)
                If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
            End If
            If Not String.IsNullOrWhiteSpace(Arg10) Then
                Args.Add(Arg10)
                If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
            End If
            If Not String.IsNullOrWhiteSpace(Arg11) Then
                Args.Add(Arg11)
                If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
            End If
            If Not String.IsNullOrWhiteSpace(Arg12) Then
                Args.Add(Arg12)
                If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
            End If
            If Not String.IsNullOrWhiteSpace(Arg13) Then
                Args.Add(Arg13)
                If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
            End If
            If Not String.IsNullOrWhiteSpace(Arg14) Then
                Args.Add(Arg14)
                If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
            End If
            If Not String.IsNullOrWhiteSpace(Arg15) Then
                Args.Add(Arg15)
                If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
            End If
            If Args.Count Mod 2 Then Return "Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)"
            If (Args.Count >= 2) Then
                For i = 1 To Args.Count - 1
                    If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                        If (Args(i - 1).ToUpper() = "SYMBOL") Then
                            Args(i) = ConvertSyntaxString(Args(i))
                        ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                            Dim strArray As String() = Args(i).Split(",")
                            For counter = 0 To strArray.Count - 1
                                strArray(counter) = ConvertSyntaxString(strArray(counter))
                            Next
                            Args(i) = String.Join(",", strArray)
                        End If

                    End If
                Next

            End If

            Dim myresultsFromDBCOM As DataTable = GetDataTableToPrint(Method, Args.ToArray)

            ' The cut table is what gets written, and PrintListwithCallerAssignToRange clamps
            ' RecordCount to its row count as well.
            Dim myresultsFromDBCOM1 As DataTable = myresultsFromDBCOM.TakeFirstRowsAndReturnNewDataTable(RecordCount)
            PrintListwithCallerAssignToRange(myresultsFromDBCOM1, XLL, RecordCount, Args.ToArray)
            Return Method

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERR"
        End Try
    End Function


    ''' <summary>
    ''' Like RequestListDynamic but with no calling-cell gate and no approval prompt, so every call
    ''' fetches, sorts by dateColumnName keeping the first RecordCount rows when positive, and
    ''' writes under the calling cell.
    ''' </summary>
    Public Overridable Function RequestSortedListDataTable(ByVal Method As String, Optional RecordCount As Integer = 0, Optional dateColumnName As String = "startdatetime", Optional sortAscending As Boolean = False,
                                        Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing,
                                        Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing,
                                        Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing,
                                        Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing,
                                        Optional Arg5 As String = Nothing, Optional ArgVal5 As String = Nothing,
                                        Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing,
                                        Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing,
                                        Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing,
                                        Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing,
                                        Optional Arg10 As String = Nothing, Optional ArgVal10 As String = Nothing,
                                        Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing,
                                        Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing,
                                        Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing,
                                               Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing,
                                        Optional Arg15 As String = Nothing, Optional ArgVal15 As String = Nothing) As Object
        Try
            If Not Licensing.IsLicenseValid() Then Return "Invalid License, please purchase your license from https://licensing.example/pricing/"
            If Not IsActive Then Return $"{Name} is not configured. Please go to Settings/Help>>Settings>>Data Subscriptions>>{Name} and configure."

            If String.IsNullOrWhiteSpace(Method) Then Return ""
            Method = Method.ToUpper()
            If Method <> "HELP" AndAlso Functions.Where(Function(x) x.Name.ToUpper() = Method.ToUpper()).Count() <> 1 Then Return $"Method '{Method}' is not valid."

            Dim XLL = XLLModule1.XLLContainer.GetCallerAddress()
            Dim Args As New List(Of String)
            If Not String.IsNullOrWhiteSpace(Arg1) Then
                Args.Add(Arg1)
                If Not String.IsNullOrWhiteSpace(ArgVal1) Then Args.Add(ArgVal1)
            End If
            If Not String.IsNullOrWhiteSpace(Arg2) Then
                Args.Add(Arg2)
                If Not String.IsNullOrWhiteSpace(ArgVal2) Then Args.Add(ArgVal2)
            End If
            If Not String.IsNullOrWhiteSpace(Arg3) Then
                Args.Add(Arg3)
                If Not String.IsNullOrWhiteSpace(ArgVal3) Then Args.Add(ArgVal3)
            End If
            If Not String.IsNullOrWhiteSpace(Arg4) Then
                Args.Add(Arg4)
                If Not String.IsNullOrWhiteSpace(ArgVal4) Then Args.Add(ArgVal4)
            End If
            If Not String.IsNullOrWhiteSpace(Arg5) Then
                Args.Add(Arg5)
                If Not String.IsNullOrWhiteSpace(ArgVal5) Then Args.Add(ArgVal5)
            End If
            If Not String.IsNullOrWhiteSpace(Arg6) Then
                Args.Add(Arg6)
                If Not String.IsNullOrWhiteSpace(ArgVal6) Then Args.Add(ArgVal6)
            End If
            If Not String.IsNullOrWhiteSpace(Arg7) Then
                Args.Add(Arg7)
                If Not String.IsNullOrWhiteSpace(ArgVal7) Then Args.Add(ArgVal7)
            End If
            If Not String.IsNullOrWhiteSpace(Arg8) Then
                Args.Add(Arg8)
                If Not String.IsNullOrWhiteSpace(ArgVal8) Then Args.Add(ArgVal8)
            End If
            If Not String.IsNullOrWhiteSpace(Arg9) Then
                Args.Add(Arg9)
                If Not String.IsNullOrWhiteSpace(ArgVal9) Then Args.Add(ArgVal9)
            End If
            If Not String.IsNullOrWhiteSpace(Arg10) Then
                Args.Add(Arg10)
                If Not String.IsNullOrWhiteSpace(ArgVal10) Then Args.Add(ArgVal10)
            End If
            If Not String.IsNullOrWhiteSpace(Arg11) Then
                Args.Add(Arg11)
                If Not String.IsNullOrWhiteSpace(ArgVal11) Then Args.Add(ArgVal11)
            End If
            If Not String.IsNullOrWhiteSpace(Arg12) Then
                Args.Add(Arg12)
                If Not String.IsNullOrWhiteSpace(ArgVal12) Then Args.Add(ArgVal12)
            End If
            If Not String.IsNullOrWhiteSpace(Arg13) Then
                Args.Add(Arg13)
                If Not String.IsNullOrWhiteSpace(ArgVal13) Then Args.Add(ArgVal13)
            End If
            If Not String.IsNullOrWhiteSpace(Arg14) Then
                Args.Add(Arg14)
                If Not String.IsNullOrWhiteSpace(ArgVal14) Then Args.Add(ArgVal14)
            End If
            If Not String.IsNullOrWhiteSpace(Arg15) Then
                Args.Add(Arg15)
                If Not String.IsNullOrWhiteSpace(ArgVal15) Then Args.Add(ArgVal15)
            End If
            If Args.Count Mod 2 Then Return "Usage: (Method, ParamName1, ParamValue1, ... ParamNameN, ParamValueN)"
            If (Args.Count >= 2) Then
                For i = 1 To Args.Count - 1
                    If (i Mod 2 = 1) Then 'One is because not necessary to convert first parameter, 1=odd
                        If (Args(i - 1).ToUpper() = "SYMBOL") Then
                            Args(i) = ConvertSyntaxString(Args(i))
                        ElseIf (Args(i - 1).ToUpper() = "SYMBOLS") Then
                            Dim strArray As String() = Args(i).Split(",")
                            For counter = 0 To strArray.Count - 1
                                strArray(counter) = ConvertSyntaxString(strArray(counter))
                            Next
                            Args(i) = String.Join(",", strArray)
                        End If

                    End If
                Next

            End If
            Dim myresultsFromDBCOM As DataTable = GetDataTableToPrint(Method, Args.ToArray)
            ' SortDataTableByDate returns Nothing for an empty or 'Forbidden' table, and that is
            ' what the writer then receives.
            Dim SortedResult As DataTable = SortDataTableByDate(myresultsFromDBCOM, dateColumnName, sortAscending, RecordCount)
            PrintListwithCallerAssignToRange(SortedResult, XLL, RecordCount, Args.ToArray)
            ' The method name is returned even when the writer reported 'No Data Retrieved' or
            ' 'ERROR'.
            Return Method

        Catch ex As Exception
            LogMessageToFile(ex)
            Return "ERR"
        End Try
    End Function

    ''' <summary>
    ''' Symbol normalization runs options first, then currencies, then international; each step is
    ''' the identity unless a subclass overrides it, and the order matters when more than one
    ''' override rewrites the same text.
    ''' </summary>
    Public Function ConvertSyntaxString(ByVal str As String) As String
        Return ConvertInternationalString(ConvertCurrenciesString(ConvertOptionsString(str)))
    End Function

    ''' <summary>
    ''' The three Convert hooks return their input unchanged in this class; ConvertSyntaxString is
    ''' their only caller here.
    ''' </summary>
    Public Overridable Function ConvertCurrenciesString(ByVal currencies As String) As String
        Return currencies
    End Function

    Public Overridable Function ConvertOptionsString(ByVal options As String) As String
        Return options
    End Function

    Public Overridable Function ConvertInternationalString(ByVal international As String) As String
        Return international
    End Function


End Class

Imports NorriRia.Utilities
Imports Newtonsoft.Json

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Excel entry point for list requests. A name/value pair is used only when both parts are
        ''' non-empty. Any exception in the preprocessing is logged, and the request is then re-sent
        ''' with the raw arguments and the original Method.
        ''' </summary>
        Public Shared Function QM_List(Method As String, Optional Arg1 As String = Nothing, Optional ArgVal1 As String = Nothing, Optional Arg2 As String = Nothing, Optional ArgVal2 As String = Nothing, Optional Arg3 As String = Nothing, Optional ArgVal3 As String = Nothing, Optional Arg4 As String = Nothing, Optional ArgVal4 As String = Nothing, Optional Arg5 As String = Nothing,
                                Optional ArgVal5 As String = Nothing, Optional Arg6 As String = Nothing, Optional ArgVal6 As String = Nothing, Optional Arg7 As String = Nothing, Optional ArgVal7 As String = Nothing, Optional Arg8 As String = Nothing, Optional ArgVal8 As String = Nothing, Optional Arg9 As String = Nothing, Optional ArgVal9 As String = Nothing, Optional Arg10 As String = Nothing,
                                Optional ArgVal10 As String = Nothing, Optional Arg11 As String = Nothing, Optional ArgVal11 As String = Nothing, Optional Arg12 As String = Nothing, Optional ArgVal12 As String = Nothing, Optional Arg13 As String = Nothing, Optional ArgVal13 As String = Nothing, Optional Arg14 As String = Nothing, Optional ArgVal14 As String = Nothing, Optional Arg15 As String = Nothing,
                                Optional ArgVal15 As String = Nothing) As Object
            Try
                ' Smart preprocessing: apply advanced logic to ALL QM functions
                Dim inputMethod As String = Method
                Dim arguments As New List(Of String)

                ' Collect arguments for processing
                Dim argPairs As New List(Of Tuple(Of String, String))
                ' Pairs keep their argument order, and empty slots are skipped. If Arg1 is blank
                ' and Arg2 is set, Arg2 becomes the first pair.
                If Not String.IsNullOrEmpty(Arg1) AndAlso Not String.IsNullOrEmpty(ArgVal1) Then argPairs.Add(New Tuple(Of String, String)(Arg1, ArgVal1))
                If Not String.IsNullOrEmpty(Arg2) AndAlso Not String.IsNullOrEmpty(ArgVal2) Then argPairs.Add(New Tuple(Of String, String)(Arg2, ArgVal2))
                If Not String.IsNullOrEmpty(Arg3) AndAlso Not String.IsNullOrEmpty(ArgVal3) Then argPairs.Add(New Tuple(Of String, String)(Arg3, ArgVal3))
                If Not String.IsNullOrEmpty(Arg4) AndAlso Not String.IsNullOrEmpty(ArgVal4) Then argPairs.Add(New Tuple(Of String, String)(Arg4, ArgVal4))
                If Not String.IsNullOrEmpty(Arg5) AndAlso Not String.IsNullOrEmpty(ArgVal5) Then argPairs.Add(New Tuple(Of String, String)(Arg5, ArgVal5))
                If Not String.IsNullOrEmpty(Arg6) AndAlso Not String.IsNullOrEmpty(ArgVal6) Then argPairs.Add(New Tuple(Of String, String)(Arg6, ArgVal6))
                If Not String.IsNullOrEmpty(Arg7) AndAlso Not String.IsNullOrEmpty(ArgVal7) Then argPairs.Add(New Tuple(Of String, String)(Arg7, ArgVal7))
                If Not String.IsNullOrEmpty(Arg8) AndAlso Not String.IsNullOrEmpty(ArgVal8) Then argPairs.Add(New Tuple(Of String, String)(Arg8, ArgVal8))
                If Not String.IsNullOrEmpty(Arg9) AndAlso Not String.IsNullOrEmpty(ArgVal9) Then argPairs.Add(New Tuple(Of String, String)(Arg9, ArgVal9))
                If Not String.IsNullOrEmpty(Arg10) AndAlso Not String.IsNullOrEmpty(ArgVal10) Then argPairs.Add(New Tuple(Of String, String)(Arg10, ArgVal10))
                If Not String.IsNullOrEmpty(Arg11) AndAlso Not String.IsNullOrEmpty(ArgVal11) Then argPairs.Add(New Tuple(Of String, String)(Arg11, ArgVal11))
                If Not String.IsNullOrEmpty(Arg12) AndAlso Not String.IsNullOrEmpty(ArgVal12) Then argPairs.Add(New Tuple(Of String, String)(Arg12, ArgVal12))
                If Not String.IsNullOrEmpty(Arg13) AndAlso Not String.IsNullOrEmpty(ArgVal13) Then argPairs.Add(New Tuple(Of String, String)(Arg13, ArgVal13))
                If Not String.IsNullOrEmpty(Arg14) AndAlso Not String.IsNullOrEmpty(ArgVal14) Then argPairs.Add(New Tuple(Of String, String)(Arg14, ArgVal14))
                If Not String.IsNullOrEmpty(Arg15) AndAlso Not String.IsNullOrEmpty(ArgVal15) Then argPairs.Add(New Tuple(Of String, String)(Arg15, ArgVal15))

                ' Extract column filter and filter remaining arguments
                Dim columnsFilter As String = Nothing
                Dim filteredArgPairs As New List(Of Tuple(Of String, String))
                For Each arg In argPairs
                    ' Columns is matched case-insensitively and taken out of the pair list, so it
                    ' is never sent as a query parameter. If it appears more than once, the last
                    ' value wins.
                    If arg.Item1.Equals("Columns", StringComparison.OrdinalIgnoreCase) Then
                        columnsFilter = arg.Item2
                    Else
                        filteredArgPairs.Add(arg)
                    End If
                Next
                argPairs = filteredArgPairs

                ' Check if this is an expiry-related call on any method that might be converted to getOptionQuotes
                Dim hasExpireArgs As Boolean = False
                For Each arg In argPairs
                    ' This runs after Columns is removed. Only these four names trigger the
                    ' switch; a bare "expire" argument does not.
                    Select Case arg.Item1.ToUpper
                        Case "EXPIREMIN", "EXPIREMAX", "EXPIRYDATE", "EXPIRYDATES"
                            hasExpireArgs = True
                            Exit For
                    End Select
                Next

                ' If expiry arguments are present on an option chain call, use getOptionQuotes instead
                If Method.ToUpper = "GETOPTIONCHAIN" AndAlso hasExpireArgs Then
                    ' Only inputMethod changes. The Catch fallback still uses the caller's Method.
                    inputMethod = "getOptionQuotes"
                End If

                ' Process arguments with smart parameter preservation
                For Each argPair In argPairs
                    Dim Arg As String = argPair.Item1
                    Dim ArgVal As String = argPair.Item2

                    ' Map parameter aliases to API spec names
                    Dim apiArgName As String = Arg
                    ' Names not listed pass through in the caller's own casing.
                    Select Case Arg.ToUpper
                        Case "EXPIREMIN" : apiArgName = "expireMin"
                        Case "EXPIREMAX" : apiArgName = "expireMax"
                        Case "STRIKEMIN" : apiArgName = "strikeMin"
                        Case "STRIKEMAX" : apiArgName = "strikeMax"
                        Case "SYMBOL" : apiArgName = "symbol"
                        Case "MONEY" : apiArgName = "money"
                        Case "CALLPUT" : apiArgName = "callput"
                        Case "EXPIRE" : apiArgName = "expire"
                        Case "GREEKS" : apiArgName = "greeks"
                        Case "INCLEXPIRED" : apiArgName = "inclExpired"
                        Case "INCLZEROVOL" : apiArgName = "inclZeroVol"
                        Case "EXPIRYDATE" : apiArgName = "expiryDate"
                        Case "EXPIRYDATES" : apiArgName = "expiryDates"
                        Case "STRIKE" : apiArgName = "strike"
                        Case "START" : apiArgName = "start"
                        Case "END" : apiArgName = "end"
                        Case "INTERVAL" : apiArgName = "interval"
                        Case "ADJUSTED" : apiArgName = "adjusted"
                        Case "UNADJUSTED" : apiArgName = "unadjusted"
                    End Select

                    ' Ensure date parameter values are clean dates without time component
                    Dim apiValue As String = ArgVal
                    ' The test uses the mapped name. Any name containing "expire" or "date", plus
                    ' exactly "start" or "end", gets date handling.
                    Dim argLower As String = apiArgName.ToLower
                    If argLower.Contains("expire") OrElse argLower.Contains("date") OrElse argLower = "start" OrElse argLower = "end" Then
                        Try
                            ' A 10-character value with a dash is sent unchanged in year-month-day
                            ' form; in any other form it is parsed as a date.
                            If ArgVal.Length = 10 AndAlso ArgVal.Contains("-"c) Then
                                Dim dtParts() As String = ArgVal.Split("-"c)
                                Dim dashed As DateTime
                                If dtParts.Length = 3 AndAlso dtParts(0).Length = 4 AndAlso IsNumeric(dtParts(0)) AndAlso IsNumeric(dtParts(1)) AndAlso IsNumeric(dtParts(2)) Then
                                    apiValue = ArgVal
                                ElseIf DateTime.TryParse(ArgVal, dashed) Then
                                    apiValue = dashed.ToString("yyyy-MM-dd")
                                End If
                            Else
                                Dim dblVal As Double
                                ' This branch handles Excel serial dates strictly between 1 and
                                ' 73050. The format drops the time part, so 45000.75 becomes
                                ' "2023-03-15". Double.TryParse follows the current culture's
                                ' decimal separator.
                                If Double.TryParse(ArgVal, dblVal) AndAlso dblVal > 1 AndAlso dblVal < 73050 Then
                                    apiValue = DateTime.FromOADate(dblVal).ToString("yyyy-MM-dd")
                                Else
                                    Dim dt As DateTime
                                    ' This parse also follows the current culture. Text that does
                                    ' not parse is sent exactly as typed.
                                    If DateTime.TryParse(ArgVal, dt) Then
                                        apiValue = dt.ToString("yyyy-MM-dd")
                                    End If
                                End If
                            End If
                        Catch
                            ' On any conversion error, the raw cell text is sent.
                            apiValue = ArgVal
                        End Try
                    End If

                    arguments.Add(apiArgName)
                    arguments.Add(apiValue)
                Next

                ' Set column filtering for this call
                If columnsFilter IsNot Nothing Then
                    ' The filter is shared state on publicvars.QuoteMedia and is set before the
                    ' request. This function resets it to Nothing only in the Catch path.
                    publicvars.QuoteMedia.ColumnsFilter = columnsFilter
                End If


                Dim result As Object

                ' Use standard overloads with parameter pairs
                Select Case arguments.Count
                    ' arguments holds name and value in turn, so its count is always even. More
                    ' than ten pairs (22 to 30 entries) falls to Case Else, which pads the list
                    ' to 30 entries and sends it through the full overload.
                    Case 0
                        result = publicvars.QuoteMedia.RequestList(inputMethod)
                    Case 2
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1))
                    Case 4
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3))
                    Case 6
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5))
                    Case 8
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7))
                    Case 10
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9))
                    Case 12
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11))
                    Case 14
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11), arguments(12), arguments(13))
                    Case 16
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11), arguments(12), arguments(13), arguments(14), arguments(15))
                    Case 18
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11), arguments(12), arguments(13), arguments(14), arguments(15), arguments(16), arguments(17))
                    Case 20
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11), arguments(12), arguments(13), arguments(14), arguments(15), arguments(16), arguments(17), arguments(18), arguments(19))
                    Case Else
                        ' Fallback to original overload for complex cases
                        While arguments.Count < 30
                            arguments.Add(Nothing)
                        End While
                        result = publicvars.QuoteMedia.RequestList(inputMethod, arguments(0), arguments(1), arguments(2), arguments(3), arguments(4), arguments(5), arguments(6), arguments(7), arguments(8), arguments(9), arguments(10), arguments(11), arguments(12), arguments(13), arguments(14), arguments(15), arguments(16), arguments(17), arguments(18), arguments(19), arguments(20), arguments(21), arguments(22), arguments(23), arguments(24), arguments(25), arguments(26), arguments(27), arguments(28), arguments(29))
                End Select

                ' Apply optimizations to the result for ANY option chain data
                If IsOptionChainResult(inputMethod, result) Then
                    ' The check uses inputMethod, so a getOptionChain call switched to
                    ' getOptionQuotes is also reordered.
                    result = StandardizeOptionChainColumns(result)
                End If


                Return result
            Catch ex As Exception
                ' Fallback to original method on error
                publicvars.QuoteMedia.ColumnsFilter = Nothing
                Logging.LogMessageToFile("QM_List smart preprocessing failed: " & ex.Message)
                ' This retry is outside any Try, so an exception raised here reaches the caller.
                Return publicvars.QuoteMedia.RequestList(Method, Arg1, ArgVal1, Arg2, ArgVal2, Arg3, ArgVal3, Arg4, ArgVal4, Arg5, ArgVal5, Arg6, ArgVal6, Arg7, ArgVal7, Arg8, ArgVal8, Arg9, ArgVal9, Arg10, ArgVal10, Arg11, ArgVal11, Arg12, ArgVal12, Arg13, ArgVal13, Arg14, ArgVal14, Arg15, ArgVal15)
            End Try
        End Function


        ''' <summary>
        ''' Check if the result is option chain data that would benefit from optimization
        ''' </summary>
        Private Shared Function IsOptionChainResult(method As String, result As Object) As Boolean
            ' Check if result is a DataTable with option chain characteristics
            If TypeOf result Is DataTable Then
                ' All three conditions must hold: the method name contains OPTIONCHAIN or
                ' OPTIONQUOTES, the table has more than 10 columns, and at least one of the listed
                ' columns is present.
                Dim dt As DataTable = CType(result, DataTable)

                ' Option chain indicators:
                ' - Method indicates option chain (getOptionQuotes, GetOptionChain, etc.)
                ' - Has many columns (indicating full option chain data)
                ' - Has option-specific columns like strike, callput, etc.
                If (method.ToUpper.Contains("OPTIONCHAIN") OrElse
                    method.ToUpper.Contains("OPTIONQUOTES")) AndAlso
                   dt.Columns.Count > 10 AndAlso
                   (dt.Columns.Contains("symbolstring") OrElse
                    dt.Columns.Contains("callput") OrElse
                    dt.Columns.Contains("strike") OrElse
                    dt.Columns.Contains("expirydate")) Then
                    Return True
                End If

            End If

            ' Results that are not a DataTable, such as error values, are never treated as option
            ' chains.
            Return False
        End Function

        ''' <summary>
        ''' Standardize output column structure by creating a DataTable with priority columns first, then other columns
        ''' This ensures consistent column order for easy referencing in formulas
        ''' </summary>
        Private Shared Function StandardizeOptionChainColumns(result As Object) As Object
            ' Check if result is a DataTable
            If Not TypeOf result Is DataTable Then
                Return result
            End If

            Dim dt As DataTable = CType(result, DataTable)

            ' Skip if no data
            If dt.Rows.Count = 0 Then
                ' An empty table keeps its original column order.
                Return result
            End If

            ' Define priority columns order
            Dim priorityColumns() As String = {
                "symbolstring", "callput", "strike", "expirydate", "last", "change", "changepercent",
                "bid", "ask", "bidsize", "asksize", "openinterest", "contractvolume", "open", "high",
                "low", "previousclose", "contracthigh", "contractlow", "tick",
                "lasttradedatequotedatetime", "type"
            }

            ' Priority columns that are absent are skipped, so a given name's position depends on
            ' which earlier priority columns the table has.
            Try
                ' Create new DataTable with standardized column order
                Dim standardizedTable As New DataTable()

                ' Add priority columns first (in order)
                For Each colName As String In priorityColumns
                    If dt.Columns.Contains(colName) Then
                        ' Only the name and data type are carried over to the new column.
                        standardizedTable.Columns.Add(colName, dt.Columns(colName).DataType)
                    End If
                Next

                ' Add any remaining columns that weren't in the priority list
                For Each col As DataColumn In dt.Columns
                    ' Columns not in the priority list keep their original relative order after
                    ' the priority block.
                    If Not standardizedTable.Columns.Contains(col.ColumnName) Then
                        standardizedTable.Columns.Add(col.ColumnName, col.DataType)
                    End If
                Next

                ' Copy all rows to the new table with standardized column order
                For Each row As DataRow In dt.Rows
                    Dim newRow As DataRow = standardizedTable.NewRow()
                    For Each col As DataColumn In standardizedTable.Columns
                        If dt.Columns.Contains(col.ColumnName) Then
                            newRow(col.ColumnName) = row(col.ColumnName)
                        End If
                    Next
                    standardizedTable.Rows.Add(newRow)
                Next

                Return standardizedTable

            Catch ex As Exception
                ' Log error but don't change anything to avoid breaking functionality
                Logging.LogMessageToFile("Column standardization failed: " + ex.Message)
                ' The original table is returned untouched, so the output stays usable even if
                ' reordering fails.
                Return result ' Return original on error
            End Try
        End Function

        ''' <summary>
        ''' Filter DataTable columns based on user-specified column filter
        ''' Matches column names case-insensitively
        ''' </summary>
        ''' <param name="dt">Original DataTable</param>
        ''' <param name="columnsFilter">Comma-separated list of column names</param>
        ''' <returns>Filtered DataTable with only specified columns</returns>
        Public Shared Function FilterDataTableColumns(ByVal dt As DataTable, ByVal columnsFilter As String) As DataTable
            ' A Nothing filter makes Split throw, and the Catch then returns dt unchanged.
            Try
                ' Parse the comma-separated list
                Dim columnTokens() As String = columnsFilter.Split(","c)
                Dim requestedColumns As New List(Of String)

                ' Clean tokens and extract column references
                For Each token In columnTokens
                    ' Tokens are trimmed and blanks dropped. "bid, ask ,,Strike" gives bid, ask
                    ' and Strike.
                    Dim cleanToken As String = token.Trim()
                    If cleanToken.Length > 0 Then
                        requestedColumns.Add(cleanToken)
                    End If
                Next

                ' If no valid tokens, return original table
                If requestedColumns.Count = 0 Then
                    Return dt
                End If

                ' Create a lookup dictionary: column name -> column name (normalized)
                Dim columnLookup As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

                ' Build lookup for column names (exact match, case-insensitive)
                For Each col As DataColumn In dt.Columns
                    ' Any casing of a name maps to the table's own spelling. If two columns differ
                    ' only by case, the later one wins.
                    columnLookup(col.ColumnName) = col.ColumnName
                Next

                ' Find requested columns that exist in the table
                Dim validColumnNames As New List(Of String)
                For Each requestedCol In requestedColumns
                    ' Unknown names are skipped silently. Output columns follow the order of the
                    ' filter, not the order of the table.
                    If columnLookup.ContainsKey(requestedCol) Then
                        validColumnNames.Add(columnLookup(requestedCol))
                    End If
                    ' Skip columns that don't exist (benefit of the doubt)
                Next

                ' If no valid columns found, return original table
                If validColumnNames.Count = 0 Then
                    ' When nothing matches, the full table is returned rather than an empty one.
                    Return dt
                End If

                ' Create filtered DataTable
                Dim filteredDt As New DataTable()

                ' Add columns to filtered table
                For Each columnName As String In validColumnNames
                    ' The same column listed twice, even in different casing, makes Columns.Add
                    ' throw, and the Catch then returns the unfiltered table.
                    filteredDt.Columns.Add(columnName, dt.Columns(columnName).DataType)
                Next

                ' Copy data rows
                For Each row As DataRow In dt.Rows
                    Dim newRow As DataRow = filteredDt.NewRow()
                    For Each columnName As String In validColumnNames
                        newRow(columnName) = row(columnName)
                    Next
                    filteredDt.Rows.Add(newRow)
                Next

                Return filteredDt

            Catch ex As Exception
                ' On any error, return original table
                Logging.LogMessageToFile("Column filtering failed: " + ex.Message)
                Return dt
            End Try
        End Function

    End Class

End Class

' Pulls CSV data from web urls into the add-in's current Excel instance. There are two routes:
' Excel opens the url itself as a workbook, or WebRequestHelper fetches it into a DataTable that
' is copied into a 2-D array and written to a range in one assignment. get_url_value1 reads the
' DownloadedDataPlacement setting to pick the target and writes through WriteDataToSheet, which
' puts the header row above the data. GetCSVWithProperDataTypes requests the url twice:
' getCSVDataTypeDict first guesses a type for each column, then the rows are parsed into typed
' columns. The sheet-writing methods show errors in a message box instead of raising them, and the
' ribbon handlers check a license before calling get_url_value1.
Imports NorriRia.Common.PortfolioScripter
Imports NorriRia.Forms
Imports NorriRia.Common
Imports LogicNP.CryptoLicensing
Imports System.Text.RegularExpressions
Imports System.Globalization

Imports Microsoft.Office.Interop
Imports NorriRia.Utilities
Imports MathNet.Numerics.Interpolation

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Excel opens the url as a workbook itself. The optional formatting and rename therefore act
    ''' on whatever sheet is active after Open returns.
    ''' </summary>
    Public Sub get_url_value(ByVal url As String, Optional ByVal format_data As Boolean = False, Optional sheet_name As String = "")
        Try

            With CurrentInstance.ExcelApp

                ' Alerts stay off while Workbooks.Open loads the url. Finally turns them back on
                ' even after an error, which the Catch reports.
                .DisplayAlerts = False
                .ScreenUpdating = True
                CType(.Application, Microsoft.Office.Interop.Excel._Application).DisplayAlerts = False
                .Workbooks.Open(url)
                .DisplayAlerts = True
                If format_data Then
                    CurrentInstance.formatData()
                End If
                .CutCopyMode = False
                ' An empty sheet_name keeps Excel's own sheet name. A name already used in the
                ' workbook makes the assignment throw, which the Catch reports.
                If Not sheet_name = "" Then
                    .ActiveSheet.name = sheet_name
                End If
            End With

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ExcelApp.DisplayAlerts = True
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the data rows, without the header. If the selection helpers return row 5 and
    ''' column 3, startRow is 6 and startCol is 4, so a table of 2 rows and 4 columns is written to
    ''' C6:F7, because the write begins at startCol - 1.
    ''' </summary>
    Public Sub get_url_value_no_header_no_format_below_selection(ByVal url As String)
        ' The prior alert setting is saved so that Finally restores the user's value rather than
        ' forcing True.
        Dim displaystatus As Object = CurrentInstance.ExcelApp.DisplayAlerts
        Try
            With CurrentInstance.ExcelApp

                .DisplayAlerts = False
                .ScreenUpdating = True
                Dim csv_url As String = url
                Dim dt As DataTable = WebRequestHelper.GetData(csv_url, DefaultSerializers.CsvSerializer)

                Dim ColumnsCount As Integer
                ' InlineAssignHelper stores the column count inside the condition, and OrElse
                ' skips it when dt is Nothing. The exception for an empty table is reported by
                ' the Catch below, and nothing is written.
                If dt Is Nothing OrElse InlineAssignHelper(ColumnsCount, dt.Columns.Count) = 0 Then
                    Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
                End If

                Dim Header(ColumnsCount - 1) As Object

                For i As Integer = 0 To ColumnsCount - 1
                    Header(i) = dt.Columns(i).ColumnName
                Next
                Dim startCol As Integer
                Dim startRow As Integer

                startCol = HighestColInSelection() + 1
                startRow = HighestRowInSelection() + 1

                Dim Cellsfordt As Object = .ActiveSheet.range(.ActiveSheet.cells(startRow, startCol), .ActiveSheet.cells(startRow, startCol + ColumnsCount - 1))


                Dim dataRow As Integer
                dataRow = dt.Rows.Count

                ' Assigning a 2-D array to Range.Value writes the whole block in one call. Its
                ' bounds, rows by columns, must match the size of the target range.
                Dim Cells_main(dataRow - 1, ColumnsCount - 1) As Object

                For i As Integer = 0 To dataRow - 1
                    For j As Integer = 0 To ColumnsCount - 1
                        Cells_main(i, j) = dt.Rows(i)(j)
                    Next j
                Next i

                .ActiveSheet.range(.ActiveSheet.Cells(startRow, startCol - 1), .ActiveSheet.Cells(startRow + dataRow - 1, startCol - 1 + ColumnsCount - 1)).Value = Cells_main

            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            CurrentInstance.ExcelApp.DisplayAlerts = displaystatus
        End Try

    End Sub
    ''' <summary>
    ''' The download happens before Excel is touched. If GetData throws, prevDisplayAlertsSet is
    ''' still False, and Finally leaves the alert setting alone.
    ''' </summary>
    Public Sub get_url_value1(ByVal url As String, Optional ByVal format_data As Boolean = False, Optional sheet_name As String = "")
        Dim xlApp As Object = Nothing
        Dim prevDisplayAlerts As Object = Nothing
        ' This flag records whether prevDisplayAlerts was actually read. Without it, Finally could
        ' write Nothing back into DisplayAlerts.
        Dim prevDisplayAlertsSet As Boolean = False

        Try

            Dim csv_url As String = url
            Dim dt As DataTable = WebRequestHelper.GetData(csv_url, DefaultSerializers.CsvSerializer)

            xlApp = CurrentInstance.ExcelApp

            prevDisplayAlerts = xlApp.DisplayAlerts
            prevDisplayAlertsSet = True
            xlApp.DisplayAlerts = False
            xlApp.ScreenUpdating = True

            Dim ColumnsCount As Integer = If(dt IsNot Nothing, dt.Columns.Count, 0)
            If ColumnsCount = 0 Then
                Throw New Exception("ExportToExcel: Null or empty input table!" & vbLf)
            End If

            Dim Header(ColumnsCount - 1) As Object

            For i As Integer = 0 To ColumnsCount - 1
                Header(i) = dt.Columns(i).ColumnName
            Next

            Dim dataRow As Integer
            dataRow = dt.Rows.Count

            Dim Cells_main(dataRow - 1, ColumnsCount - 1) As Object

            For i As Integer = 0 To dataRow - 1
                For j As Integer = 0 To ColumnsCount - 1
                    Cells_main(i, j) = dt.Rows(i)(j)
                Next j
            Next i

            ' "Sheet" writes at A1 of a new sheet. "Selection" writes below and to the right of
            ' the selection: if the helpers return row 5 and column 3, the header goes to D6 and
            ' the data starts at D7. "Ask" writes at the cell the user picks. Any other value
            ' writes nothing, but format_data still runs.
            Select Case My.Settings().DownloadedDataPlacement
                Case "Sheet"
                    ' Sheets.Add makes the new sheet active, so xlApp.ActiveSheet on the next line
                    ' refers to it.
                    xlApp.Sheets.Add()
                    WriteDataToSheet(xlApp.ActiveSheet, Header, Cells_main, ColumnsCount, dataRow)
                Case "Selection"
                    Dim startCol As Integer = HighestColInSelection() + 1
                    Dim startRow As Integer = HighestRowInSelection() + 1
                    WriteDataToSheet(xlApp.ActiveSheet, Header, Cells_main, ColumnsCount, dataRow, startRow, startCol)
                Case "Ask"
                    Dim r As Object
                    ' Type 8 makes Excel return a cell reference. If the user cancels, Excel
                    ' returns False instead of a Range, and nothing is written.
                    r = xlApp.InputBox("Select only one cell for results.", "NorriRia",,,,,, 8)
                    ' The cell must be a Range and must also pass InputCheckResultCells. Its row
                    ' and column become the top-left corner of the header.
                    If TypeOf r Is Excel.Range AndAlso InputCheckResultCells(r) Then
                        WriteDataToSheet(xlApp.ActiveSheet, Header, Cells_main, ColumnsCount, dataRow, r.Row, r.Column)
                    End If
            End Select


            ' Formatting runs after any placement, including a cancelled prompt.
            If format_data Then
                CurrentInstance.formatData()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The inner Try ignores any failure while restoring the alert setting, so nothing
            ' escapes the Sub from Finally.
            Try
                If prevDisplayAlertsSet AndAlso (xlApp IsNot Nothing) Then xlApp.DisplayAlerts = prevDisplayAlerts
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The header goes on startRow, and the data fills startRow + 1 through startRow + RowsCount.
    ''' With the defaults, 3 columns and 2 rows, the header lands in A1:C1 and the data in A2:C3.
    ''' </summary>
    Private Sub WriteDataToSheet(sheet As Object, Header() As Object, Cells(,) As Object, ColumnsCount As Integer, RowsCount As Integer, Optional startRow As Integer = 1, Optional startCol As Integer = 1)
        sheet.range(sheet.cells(startRow, startCol), sheet.cells(startRow, startCol + ColumnsCount - 1)).Value = Header
        sheet.range(sheet.cells(startRow + 1, startCol), sheet.cells(startRow + RowsCount, startCol + ColumnsCount - 1)).Value = Cells
    End Sub
    ''' <summary>
    ''' Returns the table exactly as WebRequestHelper parsed it, or a new empty table when the
    ''' result is Nothing or has no columns, so callers never get Nothing. Errors thrown by GetData
    ''' are not caught here.
    ''' </summary>
    Public Function url_value_data_table(ByVal url As String) As DataTable

        Dim csv_url As String = url
        Dim dt As DataTable = WebRequestHelper.GetData(csv_url, DefaultSerializers.CsvSerializer)

        Dim ColumnsCount As Integer
        If dt Is Nothing OrElse InlineAssignHelper(ColumnsCount, dt.Columns.Count) = 0 Then
            Return New DataTable()
        End If

        Dim Header(ColumnsCount - 1) As Object

        For i As Integer = 0 To ColumnsCount - 1
            Header(i) = dt.Columns(i).ColumnName
        Next

        Return dt
    End Function
    ''' <summary>
    ''' This is the typed-column counterpart of url_value_data_table. A failed or column-less result
    ''' becomes an empty DataTable, so callers can test Columns.Count without checking for Nothing.
    ''' </summary>
    Public Function get_url_value_data_table_withProperDataType(ByVal url As String) As DataTable

        Dim csv_url As String = url
        Dim dt As DataTable = New DataTable()
        dt = GetCSVWithProperDataTypes(csv_url)
        Dim ColumnsCount As Integer
        If dt Is Nothing OrElse InlineAssignHelper(ColumnsCount, dt.Columns.Count) = 0 Then
            dt = New DataTable()
        Else
            Dim Header(ColumnsCount - 1) As Object
            For i As Integer = 0 To ColumnsCount - 1
                Header(i) = dt.Columns(i).ColumnName
            Next
        End If

        Return dt
    End Function
    ''' <summary>
    ''' The value is assigned through ByRef and also returned, which lets the If conditions above
    ''' store the column count while testing it.
    ''' </summary>
    Private Function InlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Writes the table onto a newly added sheet whose name ExcelHelper.GetFreeSheetName derives
    ''' from "Data" or from sheet_name. Returns that name, or "" after an error. Finally turns
    ''' screen updating back on even when writing fails.
    ''' </summary>
    Public Function ThrowListInExcel(DataTable As DataTable, Optional format_data As Boolean = True, Optional sheet_name As String = "") As String
        Try
            Dim xlApp As Excel._Application
            xlApp = AddinModule.CurrentInstance.ExcelApp
            Dim sheetName As String
            If String.IsNullOrEmpty(sheet_name) Then
                sheetName = ExcelHelper.GetFreeSheetName("Data")
            Else
                sheetName = ExcelHelper.GetFreeSheetName(sheet_name)
            End If

            ExcelHelper.AddAndActivateNewSheet(sheetName)
            ' tlCell is read after AddAndActivateNewSheet, so the table is anchored on the new
            ' sheet.
            Dim tlCell As Excel.Range = xlApp.ActiveCell
            xlApp.ScreenUpdating = False

            ExcelHelper.PrintDataTable(DataTable, tlCell)

            If format_data Then
                formatData()
            End If
            Return sheetName
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        Finally
            If CurrentInstance.ExcelApp IsNot Nothing Then
                CurrentInstance.ExcelApp.ScreenUpdating = True
            End If
        End Try
    End Function
    ''' <summary>
    ''' The table is anchored at the first cell of the current selection, and formatting runs on the
    ''' table starting from that same cell. Nothing is returned, so the caller cannot tell whether
    ''' the write failed.
    ''' </summary>
    Public Sub ThrowListInExcelAtSelection(DataTable As DataTable, Optional format_data As Boolean = True, Optional sheet_name As String = "")
        Try
            Dim xlApp As Excel._Application
            xlApp = AddinModule.CurrentInstance.ExcelApp
            Dim tlCell As Excel.Range = xlApp.Selection.Cells(1, 1)
            ExcelHelper.PrintDataTable(DataTable, tlCell)
            If format_data Then
                formatDataRangeTable(tlCell)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Counts ch by scanning every character of value. getCSVDataTypeDict uses it to test for
    ''' commas, and both parsers use it to test dash counts.
    ''' </summary>
    Public Shared Function CountCharacter(value As String, ch As Char) As Integer
        Dim count As Integer = 0
        For Each c As Char In value
            If c = ch Then
                count += 1
            End If
        Next
        Return count
    End Function
    ''' <summary>
    ''' Makes its own HTTP request and reads the whole response to map each header name to Double,
    ''' DateTime or String. There is no Try here, so a failure, such as Add getting a duplicate
    ''' column name, reaches the outer Catch of GetCSVWithProperDataTypes.
    ''' </summary>
    Shared Function getCSVDataTypeDict(url As String) As Generic.Dictionary(Of String, Type)

        Dim request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(url)

        Using response As System.Net.HttpWebResponse = request.GetResponse()

        Dim columnTypeDict As New Generic.Dictionary(Of String, Type)
        If response.StatusCode = Net.HttpStatusCode.OK Then


            Dim sr As New IO.StreamReader(response.GetResponseStream)

            Dim dt As DataTable = Nothing
            Dim linecount As Integer = 0
            Dim strArr() As String = Nothing
            Dim datatypeArr() As String = Nothing
            Dim columnNames As String = ""
            Dim columnTypes As String = ""
            Dim columnTypes_inferred As String = ""
            Dim currentLine As Integer = 0
            While Not sr.EndOfStream
                currentLine += 1
                If currentLine = 1 Then
                    columnNames = sr.ReadLine.Trim()
                End If
                If currentLine = 2 Then


                    columnTypes_inferred = sr.ReadLine.Trim()
                End If
                Dim nextline As String = sr.ReadLine()
                If currentLine = 1 AndAlso nextline IsNot Nothing Then columnTypes_inferred = nextline.Trim()
                If Not String.IsNullOrEmpty(nextline) AndAlso CountCharacter(nextline.Trim(), ",") = 0 Then
                    columnTypes = sr.ReadLine.Trim()
                End If

            End While
            ' With no comma-less marker line, the inferred sample line supplies the types.
            If columnTypes = "" Then
                columnTypes = columnTypes_inferred
            End If

            ' This uses the same "Item" rule as GetCSVWithProperDataTypes, so the dictionary keys
            ' match the column names looked up there.
            If Left(columnNames, 1) = "," Then columnNames = "Item" & columnNames
            Dim namesArr() As String = columnNames.Split(",")
            ' typesArr is indexed in step with namesArr. A sample line with fewer fields than the
            ' header throws IndexOutOfRangeException. For example, "Name,Price" with the sample
            ' "abc,12.5" maps to String and Double.
            Dim typesArr() As String = columnTypes.Split(",")
            Dim columnNumber As Integer = 0
            For Each colName As String In namesArr
                ' Each column is typed from its sample value. A numeric value gives Double; a
                ' 10-character value split by two dashes into 4, 2 and 2 characters gives
                ' DateTime; anything else gives String. A 10-character value with two dashes in
                ' any other split also gives String.
                If IsNumeric(typesArr(columnNumber)) Then
                    columnTypeDict.Add(colName, GetType(Double))
                ElseIf typesArr(columnNumber).Contains("-") And Len(typesArr(columnNumber)) = 10 And CountCharacter(typesArr(columnNumber), "-") = 2 Then
                    If Len(typesArr(columnNumber).Split("-")(0)) = 4 And Len(typesArr(columnNumber).Split("-")(1)) = 2 And Len(typesArr(columnNumber).Split("-")(2)) = 2 Then

                        columnTypeDict.Add(colName, GetType(DateTime))
                    Else
                        columnTypeDict.Add(colName, GetType(String))
                    End If
                ElseIf typesArr(columnNumber) = "" Or Not IsNumeric(typesArr(columnNumber)) Then

                    columnTypeDict.Add(colName, GetType(String))
                Else

                    columnTypeDict.Add(colName, GetType(String))

                End If
                columnNumber += 1
            Next


            sr.Close()
            sr.DiscardBufferedData()
            sr.Dispose()

        End If
        Return columnTypeDict
        End Using
    End Function
    ''' <summary>
    ''' Returns a table whose columns have the guessed types. Empty fields become DBNull, yyyy-MM-dd
    ''' shaped fields are parsed into DateTime, and other fields are left as strings that the
    ''' DataTable converts to the column's type. Any failure outside the row loop ends in an empty
    ''' table.
    ''' </summary>
    Shared Function GetCSVWithProperDataTypes(url As String) As DataTable

        Try
            Dim request As System.Net.HttpWebRequest = System.Net.HttpWebRequest.Create(url)

            Using response As System.Net.HttpWebResponse = request.GetResponse()
            ' The type map comes from a second, separate request, made before this response's
            ' stream is read.
            Dim columnTypeDict As Generic.Dictionary(Of String, Type) = getCSVDataTypeDict(url)
            ' The map is also kept in publicvars, where code outside this method can read it.
            publicvars.columnTypeDict = columnTypeDict
            If response.StatusCode = Net.HttpStatusCode.OK Then


                Dim sr As New IO.StreamReader(response.GetResponseStream)

                Dim dt As DataTable = Nothing
                Dim linecount As Integer = 0
                Dim strArr() As String = Nothing
                Dim datatypeArr() As String = Nothing
                Try

                    While Not sr.EndOfStream
                        Dim strLine As String = sr.ReadLine.Trim()
                        If strLine.Length > 0 Then

                            ' A header line that starts with a comma has an empty first field. Prefixing
                            ' "Item" names it, so ",Price" becomes "Item,Price".
                            If linecount = 0 AndAlso Left(strLine, 1) = "," Then
                                strLine = "Item" & strLine
                            End If

                            ' The split happens only at commas followed by an even number of quote
                            ' characters up to the end of the line, that is, commas outside
                            ' quotes. For example, a,"b,c",d gives a | "b,c" | d, and the quotes
                            ' are then stripped, leaving b,c.
                            datatypeArr = Regex.Split(strLine.ToString, ",(?=(?:[^""]*""[^""]*"")*[^""]*$)")

                            'For handling Chinese and different culture support
                            For i_i As Integer = 1 To datatypeArr.Length
                                datatypeArr(i_i - 1) = datatypeArr(i_i - 1).Replace("""", "")
                                ' StreamReader turns bytes it cannot decode into U+FFFD. Those
                                ' characters become underscores.
                                datatypeArr(i_i - 1) = datatypeArr(i_i - 1).Replace("�", "_")
                            Next

                            If linecount = 0 Then
                                linecount = 1


                                ' Header names come from a plain comma split, and each one must be
                                ' a key in columnTypeDict, otherwise the lookup throws. Each row
                                ' value is taken by position i, so a row with fewer fields than
                                ' the header throws.
                                strArr = strLine.Split(",")
                                dt = New DataTable
                                For Each col As String In strArr
                                    Dim datacol As DataColumn = New DataColumn(col, columnTypeDict(col))
                                    ' Allowing DBNull with a DBNull default lets empty fields stay
                                    ' null in Double and DateTime columns.
                                    datacol.AllowDBNull = True
                                    datacol.DefaultValue = DBNull.Value
                                    dt.Columns.Add(datacol)
                                Next

                            Else
                                Dim dr As DataRow = dt.NewRow

                                For i As Integer = 0 To strArr.Length - 1
                                    Dim val As Object = Nothing
                                    If datatypeArr(i) Is Nothing Or datatypeArr(i) = "" Then
                                        val = DBNull.Value
                                    Else

                                        ' This is the same yyyy-MM-dd shape test that
                                        ' getCSVDataTypeDict applies, so DateTime columns receive
                                        ' DateTime values. A string shaped like "abcd-ef-gh"
                                        ' passes the test, but ParseExact throws on it.
                                        If datatypeArr(i).Contains("-") AndAlso Len(datatypeArr(i)) = 10 AndAlso CountCharacter(datatypeArr(i), "-") = 2 Then
                                            If Len(datatypeArr(i).Split("-")(0)) = 4 AndAlso Len(datatypeArr(i).Split("-")(1)) = 2 AndAlso Len(datatypeArr(i).Split("-")(2)) = 2 Then
                                                val = DateTime.ParseExact(datatypeArr(i), "yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo)
                                            Else
                                                val = datatypeArr(i)
                                            End If
                                        Else
                                            val = datatypeArr(i)
                                        End If

                                    End If

                                    dr(strArr(i)) = val
                                Next

                                dt.Rows.Add(dr)
                            End If

                        End If
                    End While
                Catch ex As Exception
                    ' After an error the message is shown, and the method still returns dt holding
                    ' only the rows added so far.
                    MsgBox(ex.Message)
                    response.Close()
                    sr.Close()
                    sr.Dispose()
                End Try
                sr.Close()
                sr.Dispose()

                'Output the result of scraping the url
                Return dt
            End If
            ' This is the non-OK status path. It closes the response and falls through to the
            ' empty-table return.
            response.Close()
            request = Nothing

            response.Close()
            End Using
        Catch
        End Try
        ' Reached on a non-OK status or when anything in the outer block throws, including
        ' failures in getCSVDataTypeDict. The empty Catch discards the error.
        Return New DataTable()

    End Function
    ''' <summary>
    ''' Requires a valid Type4 license. It fetches the endpoint appended to mainurlforapisetting,
    ''' with formatting on and placement chosen by the DownloadedDataPlacement setting.
    ''' </summary>
    Private Sub util_mrkt_movrs_nyse_gainers_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        get_url_value1(mainurlforapisetting & "nyse_top_gainers", True)
    End Sub
    ''' <summary>
    ''' Same flow as the gainers handler, but with the nyse_top_losers endpoint.
    ''' </summary>
    Private Sub util_mrkt_movrs_nyse_loosers_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        get_url_value1(mainurlforapisetting & "nyse_top_losers", True)
    End Sub

End Class

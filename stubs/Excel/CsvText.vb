' Stand-in for Excel's file handling (Microsoft.Office.Interop.Excel): workbooks are saved and
' opened as delimited text, a sheet per "#sheet,<name>" block (a plain CSV file opens as one sheet).
Namespace Microsoft.Office.Interop.Excel

    Friend Module CsvText
        Public Const SheetMarker As String = "#sheet,"

        ''' <summary>The fields of one line, with "quoted" fields and "" inside them.</summary>
        Public Function SplitLine(line As String, delimiters As Char()) As String()
            Return ParseRows(line, delimiters).FirstOrDefault()?.ToArray()
        End Function

        ''' <summary>The rows of delimited text; a quoted field may hold delimiters and line breaks.</summary>
        Public Function ParseRows(text As String, delimiters As Char()) As List(Of List(Of String))
            Dim rows As New List(Of List(Of String))
            Dim row As New List(Of String)
            Dim field As New System.Text.StringBuilder()
            Dim quoted = False, i = 0
            While i < text.Length
                Dim ch = text(i)
                If quoted Then
                    If ch = """"c AndAlso i + 1 < text.Length AndAlso text(i + 1) = """"c Then
                        field.Append(""""c)
                        i += 1
                    ElseIf ch = """"c Then
                        quoted = False
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c AndAlso field.Length = 0 Then
                    quoted = True
                ElseIf delimiters.Contains(ch) Then
                    row.Add(field.ToString())
                    field.Clear()
                ElseIf ch = ControlChars.Lf OrElse ch = ControlChars.Cr Then
                    If ch = ControlChars.Cr AndAlso i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    row.Add(field.ToString())
                    field.Clear()
                    rows.Add(row)
                    row = New List(Of String)
                Else
                    field.Append(ch)
                End If
                i += 1
            End While
            If field.Length > 0 OrElse row.Count > 0 Then
                row.Add(field.ToString())
                rows.Add(row)
            End If
            Return rows
        End Function

        Private Function Quote(text As String) As String
            Return If(text.IndexOfAny({","c, """"c, ControlChars.Lf, ControlChars.Cr}) >= 0, """" & text.Replace("""", """""") & """", text)
        End Function

        ''' <summary>A sheet's cells from A1 to its last used cell as CSV lines: the cells' formulas,
        ''' or their shown text.</summary>
        Public Function SheetLines(sheet As Worksheet, formulas As Boolean) As IEnumerable(Of String)
            Dim used = sheet.UsedRange
            Return Enumerable.Range(1, used.LastRow).Select(
                Function(r) String.Join(",", Enumerable.Range(1, used.LastColumn).Select(
                    Function(c) Quote(If(formulas, sheet.CellFormula(r, c), sheet.CellText(r, c))))))
        End Function

        ''' <summary>The values formula cells showed when saved, kept as Excel keeps them in its files:
        ''' "#value,row,column,kind,value" lines.</summary>
        Private Function CachedValueLines(sheet As Worksheet) As IEnumerable(Of String)
            Dim used = sheet.UsedRange
            Return sheet.StoredIn(1, 1, used.LastRow, used.LastColumn).Where(Function(p) sheet.GetCell(p.Row, p.Col).Formula IsNot Nothing).
                Select(Function(p) (p, sheet.GetCell(p.Row, p.Col).Value)).Where(Function(x) x.Value IsNot Nothing).
                Select(Function(x) ValueMarker & x.p.Row & "," & x.p.Col & "," & Quote(TypeCode(x.Value) & ValueText(x.Value)))
        End Function

        Public Const ValueMarker As String = "#value,"

        Private Function TypeCode(value As Object) As String
            If TypeOf value Is Double Then Return "n"
            If TypeOf value Is Boolean Then Return "b"
            If TypeOf value Is Date Then Return "d"
            If TypeOf value Is CellError Then Return "e"
            Return "s"
        End Function

        Private Function ValueText(value As Object) As String
            If TypeOf value Is Double Then Return CDbl(value).ToString("R", Globalization.CultureInfo.InvariantCulture)
            If TypeOf value Is Date Then Return CDate(value).ToOADate().ToString("R", Globalization.CultureInfo.InvariantCulture)
            If TypeOf value Is CellError Then Return CType(value, CellError).Code.ToString()
            Return value.ToString()
        End Function

        Private Function ParseValue(text As String) As Object
            Dim body = text.Substring(1)
            Select Case text(0)
                Case "n"c : Return Double.Parse(body, Globalization.CultureInfo.InvariantCulture)
                Case "b"c : Return Boolean.Parse(body)
                Case "d"c : Return Date.FromOADate(Double.Parse(body, Globalization.CultureInfo.InvariantCulture))
                Case "e"c : Return New CellError(Integer.Parse(body))
                Case Else : Return body
            End Select
        End Function

        ''' <summary>Writes the workbook: the active sheet's values for CSV, else every sheet's formulas
        ''' with the values their formula cells showed.</summary>
        Public Sub Save(book As Workbook, file As String, asCsv As Boolean)
            Dim lines As New List(Of String)
            If asCsv Then
                lines.AddRange(SheetLines(book.ActiveWorksheet, False))
            Else
                ' Unlike Excel, which saves a workbook format as an Open XML package, this stub
                ' writes each sheet as comma-separated text: a #sheet marker line, the cells'
                ' formulas, then #value lines holding the values that formula cells showed.
                For Each ws As Worksheet In book.Worksheets
                    lines.Add(SheetMarker & Quote(ws.Name))
                    lines.AddRange(SheetLines(ws, True))
                    lines.AddRange(CachedValueLines(ws))
                Next
            End If
            System.IO.File.WriteAllLines(file, lines)
        End Sub

        ''' <summary>Fills a new workbook's sheets from saved or delimited text (tab-separated text
        ''' splits at tabs, other text at commas).</summary>
        Public Sub Load(book As Workbook, text As String, sheetName As String)
            Dim delimiter = If(text.Split({ControlChars.Lf}, 2)(0).Contains(ControlChars.Tab), ControlChars.Tab, ","c)
            Dim sheet = CType(book.Worksheets(1), Worksheet)
            sheet.Name = sheetName
            Dim r = 0, first = True
            For Each row In ParseRows(text, {delimiter})
                ' Here a line of exactly two fields starting with #sheet begins a sheet, and a
                ' line of four fields starting with #value sets a cached cell value, even in a
                ' plain CSV file, where Excel would show such lines as ordinary cells. The first
                ' #sheet line renames sheet 1 rather than adding a sheet.
                If row.Count = 2 AndAlso row(0) = SheetMarker.TrimEnd(","c) Then
                    If Not first Then sheet = CType(book.Worksheets.Add(After:=book.Worksheets(book.Worksheets.Count)), Worksheet)
                    sheet.Name = row(1)
                    r = 0
                    first = False
                    Continue For
                End If
                first = False
                If row.Count = 4 AndAlso row(0) = ValueMarker.TrimEnd(","c) Then
                    sheet.GetCell(CInt(row(1)), CInt(row(2))).Value = ParseValue(row(3))
                    Continue For
                End If
                r += 1
                For c = 0 To row.Count - 1
                    sheet.SetValue(r, c + 1, row(c))
                Next
            Next
            CType(book.Worksheets(1), Worksheet).Activate()
        End Sub
    End Module
End Namespace

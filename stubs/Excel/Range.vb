' Stand-in for Excel's Range (Microsoft.Office.Interop.Excel.Range): a block of cells of one
' worksheet (or several, from SpecialCells or an address such as "A1,C3") over the sheet's sparse
' cell store. Value and Value2
' give one cell's value, or a 1-based 2-D Object array for a block, as Excel does.
Imports System.Globalization

Namespace Microsoft.Office.Interop.Excel

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    Partial Public Class Range
        Implements IEnumerable, IConvertible

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _kind As RangeKind
        Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
        ''' <summary>The blocks of a range of several blocks; Nothing for one block.</summary>
        Friend AreaList As List(Of Range)

        Friend Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer, Optional kind As RangeKind = RangeKind.Cells)
            If row1 < 1 OrElse col1 < 1 OrElse row2 > _Worksheet.MaxRows OrElse col2 > _Worksheet.MaxColumns Then
                Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
            End If
            _sheet = sheet
            Me.Row1 = row1 : Me.Col1 = col1 : Me.Row2 = row2 : Me.Col2 = col2
            _kind = kind
        End Sub

        Private Function Block(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer, Optional kind As RangeKind = RangeKind.Cells) As Range
            Return New Range(_sheet, r1, c1, r2, c2, kind)
        End Function

        ' ---- addresses ----

        Friend Shared Function ColumnLetters(col As Integer) As String
            Dim s = ""
            While col > 0
                Dim m = (col - 1) Mod 26
                s = ChrW(65 + m) & s
                col = (col - 1) \ 26
            End While
            Return s
        End Function

        ''' <summary>Parses "A1", "$A$1:$C$5", "A:C", "1:3", "Sheet1!A1" or a union "A1:B2,D4" on a sheet.</summary>
        Friend Shared Function Parse(sheet As Worksheet, address As String) As Range
            address = address.Trim()
            If address.Contains(",") Then
                Dim parts = address.Split(","c).Select(Function(part) Parse(sheet, part)).ToList()
                Dim u = parts(0).Clone()
                u.AreaList = parts
                Return u
            End If
            Dim bang = address.LastIndexOf("!"c)
            If bang >= 0 Then
                Dim sheetName = address.Substring(0, bang).Trim("'"c)
                Dim bracket = sheetName.IndexOf("]"c)
                If bracket >= 0 Then sheetName = sheetName.Substring(bracket + 1)
                sheet = CType(sheet.Parent.Sheets(sheetName), Worksheet)
                address = address.Substring(bang + 1)
            End If
            Dim ends = address.Replace("$", "").ToUpperInvariant().Split(":"c)
            Dim a = ParseCell(ends(0))
            Dim b = If(ends.Length > 1, ParseCell(ends(1)), a)
            Dim r1 = If(a.Row = 0, 1, a.Row), c1 = If(a.Col = 0, 1, a.Col)
            Dim r2 = If(b.Row = 0, _Worksheet.MaxRows, b.Row), c2 = If(b.Col = 0, _Worksheet.MaxColumns, b.Col)
            Return New Range(sheet, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
        End Function

        ''' <summary>"B7" to (7, 2); a column alone ("B") has row 0, a row alone ("7") column 0.</summary>
        Private Shared Function ParseCell(text As String) As (Row As Integer, Col As Integer)
            Dim col = 0, i = 0
            While i < text.Length AndAlso Char.IsLetter(text(i))
                col = col * 26 + (AscW(text(i)) - 64)
                i += 1
            End While
            Dim rowText = text.Substring(i)
            If i = 0 AndAlso rowText = "" OrElse (rowText <> "" AndAlso Not rowText.All(AddressOf Char.IsDigit)) Then
                Throw New System.Runtime.InteropServices.COMException("Exception from HRESULT: 0x800A03EC", -2146827284)
            End If
            Return (If(rowText = "", 0, Integer.Parse(rowText)), col)
        End Function

        Private Function Clone() As Range
            Return New Range(_sheet, Row1, Col1, Row2, Col2, _kind)
        End Function

        Public Function Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True,
                                Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1,
                                Optional External As Object = False, Optional RelativeTo As Object = Nothing) As String
            Dim rowAbs = Not Given(RowAbsolute) OrElse CBool(RowAbsolute)
            Dim colAbs = Not Given(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
            If AreaList IsNot Nothing Then Return String.Join(",", AreaList.Select(Function(a) a.Address(rowAbs, colAbs, ReferenceStyle)))
            Dim cellText = Function(r As Integer, c As Integer) As String
                               ' In R1C1 style the RowAbsolute, ColumnAbsolute and RelativeTo
                               ' arguments are ignored, and whole rows or columns are written cell
                               ' by cell. For example, columns A:C give R1C1:R1048576C3 here,
                               ' where Excel writes C1:C3 and uses R[n]C[n] for relative parts.
                               If ReferenceStyle = XlReferenceStyle.xlR1C1 Then Return "R" & r & "C" & c
                               Return If(colAbs, "$", "") & ColumnLetters(c) & If(rowAbs, "$", "") & r
                           End Function
            Dim text As String
            ' A range covering the whole sheet takes this branch and reads $A:$XFD. Excel gives
            ' $1:$1048576 for Cells.Address.
            If Row1 = 1 AndAlso Row2 = _Worksheet.MaxRows AndAlso ReferenceStyle = XlReferenceStyle.xlA1 Then
                text = If(colAbs, "$", "") & ColumnLetters(Col1) & ":" & If(colAbs, "$", "") & ColumnLetters(Col2)
            ElseIf Col1 = 1 AndAlso Col2 = _Worksheet.MaxColumns AndAlso ReferenceStyle = XlReferenceStyle.xlA1 Then
                text = If(rowAbs, "$", "") & Row1 & ":" & If(rowAbs, "$", "") & Row2
            Else
                text = cellText(Row1, Col1)
                If Row2 <> Row1 OrElse Col2 <> Col1 Then text &= ":" & cellText(Row2, Col2)
            End If
            ' The workbook and sheet names are never quoted here. Excel wraps them in single
            ' quotes when they hold spaces, as in '[Book 1]Sheet 1'!$A$1.
            If External IsNot Nothing AndAlso TypeOf External Is Boolean AndAlso CBool(External) Then
                text = "[" & _sheet.Parent.Name & "]" & _sheet.Name & "!" & text
            End If
            Return text
        End Function

        ' ---- shape ----

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property Parent As Object
            Get
                Return _sheet
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return _sheet.Application
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Row1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Col1
            End Get
        End Property

        Friend ReadOnly Property LastRow As Integer
            Get
                Return Row2
            End Get
        End Property

        Friend ReadOnly Property LastColumn As Integer
            Get
                Return Col2
            End Get
        End Property

        Private ReadOnly Property RowCount As Integer
            Get
                Return Row2 - Row1 + 1
            End Get
        End Property

        Private ReadOnly Property ColumnCount As Integer
            Get
                Return Col2 - Col1 + 1
            End Get
        End Property

        ''' <summary>Cells, or rows or columns for a range got from Rows or Columns.</summary>
        Public ReadOnly Property Count As Integer
            Get
                Return CInt(Math.Min(CountLarge, Integer.MaxValue))
            End Get
        End Property

        Public ReadOnly Property CountLarge As Long
            Get
                If AreaList IsNot Nothing Then Return AreaList.Sum(Function(a) a.CountLarge)
                Select Case _kind
                    Case RangeKind.Rows : Return RowCount
                    Case RangeKind.Columns : Return ColumnCount
                    Case Else : Return CLng(RowCount) * ColumnCount
                End Select
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return Block(Row1, Col1, Row2, Col2)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return Block(Row1, Col1, Row2, Col2, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return Block(Row1, Col1, Row2, Col2, RangeKind.Columns)
            End Get
        End Property

        Public ReadOnly Property Areas As Range()
            Get
                Return If(AreaList, New List(Of Range) From {Me}).ToArray()
            End Get
        End Property

        ''' <summary>Range(row, col) relative to the top-left cell; one index counts rows (Rows), columns
        ''' (Columns) or cells across then down. Setting it sets that cell's value.</summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return ItemRange(RowIndex, ColumnIndex)
            End Get
            Set(value As Object)
                ItemRange(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function ItemRange(rowIndex As Object, columnIndex As Object) As Range
            If Not Given(columnIndex) Then
                If TypeOf rowIndex Is String Then Return Excel.Range.Parse(_sheet, CStr(rowIndex)).Offset(Row1 - 1, Col1 - 1)
                Dim i = CInt(rowIndex) - 1
                Select Case _kind
                    Case RangeKind.Rows : Return Block(Row1 + i, Col1, Row1 + i, Col2)
                    Case RangeKind.Columns : Return Block(Row1, Col1 + i, Row2, Col1 + i)
                    Case Else : Return Block(Row1 + i \ ColumnCount, Col1 + i Mod ColumnCount, Row1 + i \ ColumnCount, Col1 + i Mod ColumnCount)
                End Select
            End If
            Dim col As Integer
            If TypeOf columnIndex Is String AndAlso Not IsNumeric(columnIndex) Then
                col = ParseCell(CStr(columnIndex).ToUpperInvariant()).Col
            Else
                col = CInt(columnIndex)
            End If
            Dim r = Row1 + CInt(rowIndex) - 1, c = Col1 + col - 1
            Return Block(r, c, r, c)
        End Function

        Public ReadOnly Property Offset(Optional RowOffset As Object = 0, Optional ColumnOffset As Object = 0) As Range
            Get
                Dim dr = If(Given(RowOffset), CInt(RowOffset), 0)
                Dim dc = If(Given(ColumnOffset), CInt(ColumnOffset), 0)
                Return Block(Row1 + dr, Col1 + dc, Row2 + dr, Col2 + dc)
            End Get
        End Property

        Public ReadOnly Property Resize(Optional RowSize As Object = Nothing, Optional ColumnSize As Object = Nothing) As Range
            Get
                Dim h = If(Given(RowSize), CInt(RowSize), RowCount)
                Dim w = If(Given(ColumnSize), CInt(ColumnSize), ColumnCount)
                Return Block(Row1, Col1, Row1 + h - 1, Col1 + w - 1)
            End Get
        End Property

        Public ReadOnly Property EntireRow As Range
            Get
                Return Block(Row1, 1, Row2, _Worksheet.MaxColumns, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Block(1, Col1, _Worksheet.MaxRows, Col2, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>The block around this range bounded by empty rows and columns.</summary>
        Public ReadOnly Property CurrentRegion As Range
            Get
                Dim r1 = Row1, c1 = Col1, r2 = Row2, c2 = Col2
                Dim grown = True
                While grown
                    grown = False
                    Dim nr1 = Math.Max(1, r1 - 1), nc1 = Math.Max(1, c1 - 1)
                    Dim nr2 = Math.Min(_Worksheet.MaxRows, r2 + 1), nc2 = Math.Min(_Worksheet.MaxColumns, c2 + 1)
                    For Each p In _sheet.StoredIn(nr1, nc1, nr2, nc2)
                        If _sheet.IsEmpty(p.Row, p.Col) Then Continue For
                        If p.Row < r1 Then r1 = p.Row : grown = True
                        If p.Row > r2 Then r2 = p.Row : grown = True
                        If p.Col < c1 Then c1 = p.Col : grown = True
                        If p.Col > c2 Then c2 = p.Col : grown = True
                    Next
                End While
                Return Block(r1, c1, r2, c2)
            End Get
        End Property

        ''' <summary>Ctrl+arrow from the top-left cell: to the edge of the block of filled cells, or to
        ''' the next filled cell, or to the sheet's edge.</summary>
        Public ReadOnly Property [End](Direction As XlDirection) As Range
            Get
                Dim dr = 0, dc = 0
                Select Case Direction
                    Case XlDirection.xlDown : dr = 1
                    Case XlDirection.xlUp : dr = -1
                    Case XlDirection.xlToRight : dc = 1
                    Case XlDirection.xlToLeft : dc = -1
                End Select
                Dim inside = Function(rr As Integer, cc As Integer) rr >= 1 AndAlso cc >= 1 AndAlso rr <= _Worksheet.MaxRows AndAlso cc <= _Worksheet.MaxColumns
                Dim r = Row1, c = Col1
                If Not inside(r + dr, c + dc) Then Return Block(r, c, r, c)
                If Not _sheet.IsEmpty(r, c) AndAlso Not _sheet.IsEmpty(r + dr, c + dc) Then
                    While inside(r + dr, c + dc) AndAlso Not _sheet.IsEmpty(r + dr, c + dc)
                        r += dr : c += dc
                    End While
                Else
                    ' Jump to the next filled cell on the line (or the edge): look it up in the store.
                    Dim line = If(dr <> 0, _sheet.StoredIn(1, c, _Worksheet.MaxRows, c), _sheet.StoredIn(r, 1, r, _Worksheet.MaxColumns)).
                        Where(Function(p) Not _sheet.IsEmpty(p.Row, p.Col)).
                        Select(Function(p) If(dr <> 0, p.Row, p.Col)).
                        Where(Function(x) If(dr + dc > 0, x > If(dr <> 0, r, c), x < If(dr <> 0, r, c))).ToList()
                    Dim edge = If(dr + dc > 0, If(dr <> 0, _Worksheet.MaxRows, _Worksheet.MaxColumns), 1)
                    Dim target = If(line.Count = 0, edge, If(dr + dc > 0, line.Min(), line.Max()))
                    If dr <> 0 Then r = target Else c = target
                End If
                Return Block(r, c, r, c)
            End Get
        End Property

        ' ---- values ----

        Private Function Values(asValue2 As Boolean) As Object
            If Row1 = Row2 AndAlso Col1 = Col2 Then Return _sheet.CellValue(Row1, Col1, asValue2)
            Dim arr = Array.CreateInstance(GetType(Object), {RowCount, ColumnCount}, {1, 1})
            For Each p In _sheet.StoredIn(Row1, Col1, Row2, Col2)
                arr.SetValue(_sheet.CellValue(p.Row, p.Col, asValue2), p.Row - Row1 + 1, p.Col - Col1 + 1)
            Next
            Return arr
        End Function

        ''' <summary>Writes a value to every cell, or an array across the block (a 1-D array is a row;
        ''' a one-row or one-column array repeats; cells past the array's end get #N/A).</summary>
        Private Sub SetValues(value As Object, formula As Boolean)
            If AreaList IsNot Nothing Then
                For Each a In AreaList
                    a.SetValues(value, formula)
                Next
                Return
            End If
            Dim arr = TryCast(value, Array)
            If arr Is Nothing OrElse TypeOf value Is String Then
                If RowCount * CLng(ColumnCount) > 1000000 AndAlso Excel_IsEmptyValue(value) Then
                    ClearContents()
                    Return
                End If
                For r = Row1 To Row2
                    For c = Col1 To Col2
                        If formula Then _sheet.SetFormula(r, c, If(value Is Nothing, Nothing, CStr(value))) Else _sheet.SetValue(r, c, value)
                    Next
                Next
                Return
            End If
            Dim rows = If(arr.Rank = 2, arr.GetLength(0), 1), cols = If(arr.Rank = 2, arr.GetLength(1), arr.GetLength(0))
            Dim lb0 = arr.GetLowerBound(0), lb1 = If(arr.Rank = 2, arr.GetLowerBound(1), 0)
            For r = 0 To RowCount - 1
                For c = 0 To ColumnCount - 1
                    Dim i = If(rows = 1, 0, r), j = If(cols = 1, 0, c)
                    Dim v As Object
                    If i >= rows OrElse j >= cols Then
                        v = New CellError(HostHooks.ErrNA)
                    ElseIf arr.Rank = 2 Then
                        v = arr.GetValue(lb0 + i, lb1 + j)
                    Else
                        v = arr.GetValue(lb0 + j)
                    End If
                    If formula AndAlso TypeOf v Is String Then _sheet.SetFormula(Row1 + r, Col1 + c, CStr(v)) Else _sheet.SetValue(Row1 + r, Col1 + c, v)
                Next
            Next
        End Sub

        Private Shared Function Excel_IsEmptyValue(value As Object) As Boolean
            Return _Worksheet.Normalize(value) Is Nothing
        End Function

        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                Return Values(False)
            End Get
            Set(v As Object)
                SetValues(v, False)
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return Values(True)
            End Get
            Set(v As Object)
                SetValues(v, False)
            End Set
        End Property

        Public Property Formula As Object
            Get
                If Row1 = Row2 AndAlso Col1 = Col2 Then Return _sheet.CellFormula(Row1, Col1)
                Dim arr = Array.CreateInstance(GetType(Object), {RowCount, ColumnCount}, {1, 1})
                For r = Row1 To Row2
                    For c = Col1 To Col2
                        arr.SetValue(_sheet.CellFormula(r, c), r - Row1 + 1, c - Col1 + 1)
                    Next
                Next
                Return arr
            End Get
            Set(v As Object)
                SetValues(v, True)
            End Set
        End Property

        ''' <summary>The formula in R1C1 notation; formulas written here hold no references, so it is
        ''' the same text as Formula.</summary>
        Public Property FormulaR1C1 As Object
            Get
                ' The text is read and written unchanged. Excel converts A1 references to R1C1
                ' form, so =A1 placed in B2 reads back as =R[-1]C[-1] there, and any formula with
                ' references differs.
                Return Formula
            End Get
            Set(v As Object)
                Formula = v
            End Set
        End Property

        ''' <summary>True when every cell holds a formula, False when none does, DBNull when some do.</summary>
        Public ReadOnly Property HasFormula As Object
            Get
                Dim withFormula = Blocks().Sum(Function(area) area._sheet.StoredIn(area.Row1, area.Col1, area.Row2, area.Col2).
                    LongCount(Function(p) _sheet.GetCell(p.Row, p.Col).Formula IsNot Nothing))
                If withFormula = 0 Then Return False
                If withFormula = CountLarge Then Return True
                Return DBNull.Value
            End Get
        End Property

        Public ReadOnly Property Text As Object
            Get
                ' Only the top-left cell's text is returned, even for a block. Excel returns Null
                ' for a block whose cells show different text.
                Return _sheet.CellText(Row1, Col1)
            End Get
        End Property

        ''' <summary>The top-left cell's number format; setting it sets each cell's (a whole row or
        ''' column keeps it for the range only).</summary>
        Public Property NumberFormat As Object
            Get
                ' A block always reports its top-left cell's format. Excel returns Null when the
                ' cells of the range have different formats.
                Return If(_sheet.GetCell(Row1, Col1)?.NumberFormat, Setting("NumberFormat", "General"))
            End Get
            Set(v As Object)
                If CountLarge > 100000 Then
                    Keep("NumberFormat", v)
                    Return
                End If
                For r = Row1 To Row2
                    For c = Col1 To Col2
                        _sheet.SetNumberFormat(r, c, v)
                    Next
                Next
            End Set
        End Property

        Public Sub ClearContents()
            For Each area In Blocks()
                For Each p In _sheet.StoredIn(area.Row1, area.Col1, area.Row2, area.Col2)
                    _sheet.ClearCell(p.Row, p.Col, True, False)
                Next
            Next
        End Sub

        Public Sub Clear()
            For Each area In Blocks()
                For Each p In _sheet.StoredIn(area.Row1, area.Col1, area.Row2, area.Col2)
                    _sheet.ClearCell(p.Row, p.Col, True, True)
                Next
            Next
            _sheet.ClearHolders(Address())
        End Sub

        Public Sub ClearFormats()
            For Each area In Blocks()
                For Each p In _sheet.StoredIn(area.Row1, area.Col1, area.Row2, area.Col2)
                    _sheet.ClearCell(p.Row, p.Col, False, True)
                Next
            Next
            _sheet.ClearHolders(Address())
        End Sub

        ' ---- selection ----

        Public Sub [Select]()
            _sheet.Activate()
            _sheet.SelectionRange = Me
            _sheet.ActiveCellRange = Block(Row1, Col1, Row1, Col1)
        End Sub

        Public Sub Activate()
            Dim sel = _sheet.SelectionRange
            If _sheet.Parent.ActiveWorksheet IsNot _sheet OrElse Row1 < sel.Row1 OrElse Row1 > sel.Row2 OrElse Col1 < sel.Col1 OrElse Col1 > sel.Col2 Then
                [Select]()
            Else
                _sheet.ActiveCellRange = Block(Row1, Col1, Row1, Col1)
            End If
        End Sub

        ' ---- copy and paste ----

        ''' <summary>Copies values and formulas to Destination, or keeps the range for PasteSpecial.</summary>
        Public Function Copy(Optional Destination As Object = Nothing) As Object
            If Not Given(Destination) Then
                Application.Clipboard = Me
            Else
                ' Only values and formulas are copied to Destination. Excel also copies number
                ' formats, fonts, fills and borders.
                CopyTo(CType(Destination, Range), True)
            End If
            Return True
        End Function

        Private Sub CopyTo(target As Range, withFormulas As Boolean)
            ' Values are taken first, since the target may overlap the source.
            Dim snapshot = _sheet.StoredIn(Row1, Col1, Row2, Col2).Select(
                Function(p) (Row:=p.Row - Row1, Col:=p.Col - Col1, _sheet.GetCell(p.Row, p.Col).Value, _sheet.GetCell(p.Row, p.Col).Formula)).ToList()
            target.Resize(RowCount, ColumnCount).ClearContents()
            For Each entry In snapshot
                Dim r = target.Row1 + entry.Row, c = target.Col1 + entry.Col
                If withFormulas AndAlso entry.Formula IsNot Nothing Then
                    ' The formula text is copied as it is. Excel shifts its relative references by
                    ' the distance between source and target.
                    target.Worksheet.SetFormula(r, c, entry.Formula)
                Else
                    target.Worksheet.PutValue(r, c, entry.Value)
                End If
            Next
        End Sub

        Public Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll,
                                     Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                     Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object
            Dim source = Application.Clipboard
            If source Is Nothing Then Return False
            ' xlPasteFormats pastes nothing here, and Operation, SkipBlanks and Transpose are
            ' ignored. Excel applies each of them.
            If Paste <> XlPasteType.xlPasteFormats Then source.CopyTo(Me, Paste <> XlPasteType.xlPasteValues)
            Return True
        End Function

        ' ---- search ----

        ''' <summary>The first cell after After (by rows or columns) whose value, or formula with
        ''' LookIn xlFormulas, holds What (LookAt xlPart) or equals it (xlWhole); Nothing if none.</summary>
        Public Function Find(What As Object, Optional After As Object = Nothing, Optional LookIn As Object = Nothing,
                             Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing,
                             Optional SearchDirection As XlSearchDirection = XlSearchDirection.xlNext,
                             Optional MatchCase As Object = Nothing, Optional MatchByte As Object = Nothing,
                             Optional SearchFormat As Object = Nothing) As Range
            Dim text = CStr(What)
            Dim whole = Given(LookAt) AndAlso CInt(LookAt) = XlLookAt.xlWhole
            Dim byColumns = Given(SearchOrder) AndAlso CInt(SearchOrder) = XlSearchOrder.xlByColumns
            Dim inFormulas = Not Given(LookIn) OrElse CInt(LookIn) = XlFindLookIn.xlFormulas
            Dim comparison = If(MatchCase IsNot Nothing AndAlso TypeOf MatchCase Is Boolean AndAlso CBool(MatchCase), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim found = _sheet.StoredIn(Row1, Col1, Row2, Col2).Where(
                Function(p)
                    Dim s = If(inFormulas, _sheet.CellFormula(p.Row, p.Col), _sheet.CellText(p.Row, p.Col))
                    Return If(whole, String.Equals(s, text, comparison), s.IndexOf(text, comparison) >= 0)
                End Function).ToList()
            If found.Count = 0 Then Return Nothing
            Dim order = Function(p As (Row As Integer, Col As Integer)) If(byColumns, CLng(p.Col) * _Worksheet.MaxRows + p.Row, CLng(p.Row) * _Worksheet.MaxColumns + p.Col)
            Dim sorted = found.OrderBy(order).ToList()
            If SearchDirection = XlSearchDirection.xlPrevious Then sorted.Reverse()
            Dim start As Long = -1
            ' Without After, the search starts before the top-left cell, so that cell can be the
            ' first hit. Excel starts after it and reaches it last. LookIn, LookAt and MatchCase
            ' also fall back to fixed defaults on each call, where Excel reuses the settings of
            ' the previous Find.
            If TypeOf After Is Range Then start = order((CType(After, Range).Row1, CType(After, Range).Col1))
            Dim hit = sorted.FirstOrDefault(Function(p) If(SearchDirection = XlSearchDirection.xlPrevious, order(p) < start OrElse start < 0, order(p) > start))
            If hit.Row = 0 Then hit = sorted(0)
            Return Block(hit.Row, hit.Col, hit.Row, hit.Col)
        End Function

        ''' <summary>The cells of the range that hold formulas (or constants), optionally of one kind of value.</summary>
        Public Function SpecialCells(Type As XlCellType, Optional Value As Object = Nothing) As Range
            ' Only the cells of this range are searched, even when it is a single cell. Excel
            ' searches the sheet's used range when SpecialCells is called on one cell.
            Dim cells = _sheet.StoredIn(Row1, Col1, Row2, Col2).Where(
                Function(p)
                    Dim cell = _sheet.GetCell(p.Row, p.Col)
                    If cell.Value Is Nothing AndAlso cell.Formula Is Nothing Then Return False
                    ' Every type other than xlCellTypeFormulas is treated as constants here. For
                    ' example, xlCellTypeBlanks, xlCellTypeVisible and xlCellTypeLastCell all
                    ' return cells that hold values.
                    If (Type = XlCellType.xlCellTypeFormulas) <> (cell.Formula IsNot Nothing) Then Return False
                    If Not Given(Value) Then Return True
                    Dim kind = If(TypeOf cell.Value Is Double OrElse TypeOf cell.Value Is Date, XlSpecialCellsValue.xlNumbers,
                               If(TypeOf cell.Value Is String, XlSpecialCellsValue.xlTextValues,
                               If(TypeOf cell.Value Is Boolean, XlSpecialCellsValue.xlLogical, XlSpecialCellsValue.xlErrors)))
                    Return (CInt(Value) And kind) <> 0
                End Function).Select(Function(p) Block(p.Row, p.Col, p.Row, p.Col)).ToList()
            If cells.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("No cells were found.", -2146827284)
            Dim u = cells(0).Clone()
            ' Each found cell becomes its own area, so A1 and A2 give the address $A$1,$A$2 and
            ' two Areas. Excel merges neighbouring cells into blocks and gives $A$1:$A$2 as one
            ' area.
            If cells.Count > 1 Then u.AreaList = cells
            Return u
        End Function

        ' ---- conversions: as through COM, a cell converts by its value (CStr(cell), CDbl(cell)) ----

        Private Function Scalar() As Object
            Dim v = Values(False)
            If TypeOf v Is Array Then Throw New InvalidCastException("A block of cells has no single value.")
            ' An empty cell becomes "", so CDbl or CInt on it throws FormatException here. Through
            ' COM, an empty cell's value converts to 0.
            Return If(v, "")
        End Function

        Private Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Type.GetTypeCode(Scalar().GetType())
        End Function

        Private Function Converted(Of T)(provider As IFormatProvider) As T
            Return CType(Convert.ChangeType(Scalar(), GetType(T), provider), T)
        End Function

        Private Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Converted(Of Boolean)(provider)
        End Function
        Private Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Converted(Of Char)(provider)
        End Function
        Private Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Converted(Of SByte)(provider)
        End Function
        Private Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Converted(Of Byte)(provider)
        End Function
        Private Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Converted(Of Short)(provider)
        End Function
        Private Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Converted(Of UShort)(provider)
        End Function
        Private Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Converted(Of Integer)(provider)
        End Function
        Private Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Converted(Of UInteger)(provider)
        End Function
        Private Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Converted(Of Long)(provider)
        End Function
        Private Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Converted(Of ULong)(provider)
        End Function
        Private Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Converted(Of Single)(provider)
        End Function
        Private Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Converted(Of Double)(provider)
        End Function
        Private Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Converted(Of Decimal)(provider)
        End Function
        Private Function ToDateTime(provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Converted(Of Date)(provider)
        End Function
        Private Function ConvertToString(provider As IFormatProvider) As String Implements IConvertible.ToString
            Return Converted(Of String)(provider)
        End Function
        Private Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
            Return Convert.ChangeType(Scalar(), conversionType, provider)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim items As New List(Of Range)
            If AreaList IsNot Nothing Then
                For Each a In AreaList
                    For Each x As Range In a
                        items.Add(x)
                    Next
                Next
                Return items.GetEnumerator()
            End If
            For i = 1 To Count
                items.Add(ItemRange(i, Nothing))
            Next
            Return items.GetEnumerator()
        End Function
    End Class
End Namespace

' Stand-in for Excel's worksheet (Microsoft.Office.Interop.Excel.Worksheet): a sparse store of the
' cells' values and formulas, the selection and active cell, and holders for what only formats.
Imports System.Globalization

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>One stored cell: its value (Double, String, Boolean, Date or CellError) and formula.</summary>
    Friend Class Cell
        ''' <summary>
        ''' Keeps a sheet's cells in a dictionary keyed by row and column, converts typed values the
        ''' way Excel reads typed input, and rewrites R1C1 formulas into A1 form. Unlike Excel,
        ''' formulas are worked out one cell at a time by FormulaEvaluator, and formatting members
        ''' only keep what is set on them, in holders keyed by range address.
        ''' </summary>
        Public Value As Object
        Public Formula As String
        Public NumberFormat As Object
    End Class

    ''' <summary>An Excel error value held in a cell (#N/A and the like); interop gives its Int32 code.</summary>
    Friend Class CellError
        Public ReadOnly Code As Integer
        Public Sub New(code As Integer)
            Me.Code = code
        End Sub
        Public Shared ReadOnly Names As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
            {"#NULL!", -2146826288}, {"#DIV/0!", -2146826281}, {"#VALUE!", -2146826273}, {"#REF!", -2146826265},
            {"#NAME?", -2146826259}, {"#NUM!", -2146826252}, {"#N/A", -2146826246}}
        Public Overrides Function ToString() As String
            Return Names.FirstOrDefault(Function(p) p.Value = Code).Key
        End Function
    End Class

    Public Class _Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxColumns As Integer = 16384

        Private ReadOnly _book As Workbook
        Private ReadOnly _cells As New Dictionary(Of Long, Cell)
        Private ReadOnly _holders As New Dictionary(Of String, Object)
        Friend SelectionRange As Range
        Friend ActiveCellRange As Range

        Friend Sub New(book As Workbook, name As String)
            _book = book
            Me.Name = name
            SelectionRange = New Range(CType(Me, Worksheet), 1, 1, 1, 1)
            ActiveCellRange = SelectionRange
        End Sub

        Public Property Name As String
        Public Property Visible As XlSheetVisibility = XlSheetVisibility.xlSheetVisible
        ''' <summary>No sheet is protected here.</summary>
        Public ReadOnly Property ProtectContents As Boolean
        Friend Const StandardWidth As Double = 8.43

        Public ReadOnly Property Parent As Workbook
            Get
                Return _book
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return _book.Application
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return _book.Sheets.IndexOf(CType(Me, Worksheet))
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(CType(Me, Worksheet), 1, 1, MaxRows, MaxColumns)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(CType(Me, Worksheet), 1, 1, MaxRows, MaxColumns, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(CType(Me, Worksheet), 1, 1, MaxRows, MaxColumns, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>Range("A1"), Range("A1:C5"), Range("A1", "C5"), Range(cell1, cell2) or a defined
        ''' name. Typed Object and settable, as late-bound callers write Range(cell1, cell2) = values
        ''' through COM, which sets the block's value.</summary>
        Public Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Object
            Get
                Return GetRange(Cell1, Cell2)
            End Get
            Set(value As Object)
                GetRange(Cell1, Cell2).Value = value
            End Set
        End Property

        Friend Function GetRange(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Dim first As Range = If(TypeOf Cell1 Is Range, CType(Cell1, Range), Excel.Range.Parse(CType(Me, Worksheet), CStr(Cell1)))
            If Not Given(Cell2) Then Return first
            Dim second As Range = If(TypeOf Cell2 Is Range, CType(Cell2, Range), Excel.Range.Parse(CType(Me, Worksheet), CStr(Cell2)))
            Return New Range(CType(Me, Worksheet), Math.Min(first.Row, second.Row), Math.Min(first.Column, second.Column),
                             Math.Max(first.LastRow, second.LastRow), Math.Max(first.LastColumn, second.LastColumn))
        End Function

        ''' <summary>The block from A1's side of the first used cell to the last used cell; A1 when empty.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                If _cells.Count = 0 Then Return New Range(CType(Me, Worksheet), 1, 1, 1, 1)
                Dim rows = _cells.Keys.Select(Function(k) CInt(k \ (MaxColumns + 1)))
                Dim cols = _cells.Keys.Select(Function(k) CInt(k Mod (MaxColumns + 1)))
                Return New Range(CType(Me, Worksheet), rows.Min(), cols.Min(), rows.Max(), cols.Max())
            End Get
        End Property

        Public Sub Activate()
            _book.ActiveWorksheet = CType(Me, Worksheet)
            _book.Activate()
        End Sub

        Public Sub [Select](Optional Replace As Object = Nothing)
            Activate()
        End Sub

        Public Sub Delete()
            _book.Sheets.Remove(CType(Me, Worksheet))
        End Sub

        Public Sub Calculate()
            ' Each formula cell is evaluated once, in no dependency order, so a formula that reads
            ' another formula cell may get that cell's value from before this pass, whereas Excel
            ' calculates precedents first.
            For Each key In _cells.Where(Function(p) p.Value.Formula IsNot Nothing).Select(Function(p) p.Key).ToList()
                EvaluateCell(CInt(key \ (MaxColumns + 1)), CInt(key Mod (MaxColumns + 1)))
            Next
        End Sub

        Public Sub Unprotect(Optional Password As Object = Nothing)
        End Sub

        ' ---- what lies on the sheet besides its cells ----

        Friend ReadOnly Links As New List(Of Hyperlink)
        Public ReadOnly Property ListObjects As New ListObjects()
        Public ReadOnly Property Shapes As New Shapes()

        Public ReadOnly Property Hyperlinks As Hyperlinks
            Get
                Return New Hyperlinks(Links, Nothing)
            End Get
        End Property

        ''' <summary>Pastes what was copied (cells copied with Range.Copy, or a picture: the one given
        ''' as Link or the clipboard's) at Destination, or at the active cell.</summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            Dim target = If(TypeOf Destination Is Range, CType(Destination, Range), ActiveCellRange)
            If Application.Clipboard IsNot Nothing Then
                target.PasteSpecial()
                Return
            End If
            ' Link is taken as the picture to paste, whereas in Excel it is a Boolean that asks
            ' for a link to the copied source.
            Dim picture = TryCast(Link, System.Drawing.Image)
            If picture Is Nothing Then
                Try
                    picture = System.Windows.Forms.Clipboard.GetImage()
                Catch ex As Exception
                End Try
            End If
            If picture Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Paste method of Worksheet class failed", -2146827284)
            Shapes.AddShape(picture, CSng(target.Left), CSng(target.Top), picture.Width * 0.75F, picture.Height * 0.75F)
        End Sub

        ' ---- the cell store ----

        Private Shared Function CellKey(row As Integer, col As Integer) As Long
            Return CLng(row) * (MaxColumns + 1) + col
        End Function

        Friend Function GetCell(row As Integer, col As Integer) As Cell
            Dim c As Cell = Nothing
            _cells.TryGetValue(CellKey(row, col), c)
            Return c
        End Function

        Friend Function IsEmpty(row As Integer, col As Integer) As Boolean
            Dim c = GetCell(row, col)
            Return c Is Nothing OrElse (c.Value Is Nothing AndAlso c.Formula Is Nothing)
        End Function

        ''' <summary>Stored cells inside a block, as (row, column) pairs.</summary>
        Friend Function StoredIn(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer) As List(Of (Row As Integer, Col As Integer))
            Return _cells.Keys.Select(Function(k) (CInt(k \ (MaxColumns + 1)), CInt(k Mod (MaxColumns + 1)))).
                Where(Function(p) p.Item1 >= r1 AndAlso p.Item1 <= r2 AndAlso p.Item2 >= c1 AndAlso p.Item2 <= c2).
                OrderBy(Function(p) p.Item1).ThenBy(Function(p) p.Item2).ToList()
        End Function

        Private Function CellAt(row As Integer, col As Integer) As Cell
            Dim k = CellKey(row, col)
            Dim c As Cell = Nothing
            If Not _cells.TryGetValue(k, c) Then
                c = New Cell()
                _cells(k) = c
            End If
            Return c
        End Function

        ''' <summary>Writes a value as Excel takes it: "=..." is a formula, text that reads as a number,
        ''' date, truth value or error becomes one, other numbers become Double, Nothing empties.</summary>
        Friend Sub SetValue(row As Integer, col As Integer, value As Object)
            If TypeOf value Is String AndAlso CStr(value).StartsWith("=") AndAlso CStr(value).Length > 1 Then
                SetFormula(row, col, CStr(value))
                Return
            End If
            Dim stored As Object = Normalize(value)
            If stored Is Nothing Then
                Dim c = GetCell(row, col)
                If c IsNot Nothing Then
                    c.Value = Nothing
                    c.Formula = Nothing
                    If c.NumberFormat Is Nothing Then _cells.Remove(CellKey(row, col))
                End If
                Return
            End If
            Dim cell = CellAt(row, col)
            cell.Value = stored
            cell.Formula = Nothing
        End Sub

        ''' <summary>Puts a value already held by a cell (as copied) into this cell.</summary>
        Friend Sub PutValue(row As Integer, col As Integer, value As Object)
            If value Is Nothing Then
                ClearCell(row, col, True, False)
                Return
            End If
            Dim cell = CellAt(row, col)
            cell.Value = value
            cell.Formula = Nothing
        End Sub

        Friend Sub SetFormula(row As Integer, col As Integer, formula As String)
            If formula Is Nothing OrElse Not formula.StartsWith("=") OrElse formula.Length < 2 Then
                SetValue(row, col, If(formula = "", Nothing, formula))
                Return
            End If
            Dim cell = CellAt(row, col)
            cell.Formula = FromR1C1(formula, row, col)
            cell.Value = Nothing
            ' Only this cell is evaluated, and formulas that refer to it are not recalculated as
            ' Excel would do in automatic mode. Values written through SetValue trigger no
            ' recalculation either.
            If Application.Calculation <> XlCalculation.xlCalculationManual Then EvaluateCell(row, col)
        End Sub

        ''' <summary>The formula with its R1C1 references (R2C1, R[-1]C, RC[2]) in A1 notation, as
        ''' Excel reads one that is not an A1 reference: a number is absolute, a number in brackets
        ''' or none is relative to the cell at (row, col). Quoted text and A1 references stay.</summary>
        Private Shared Function FromR1C1(formula As String, row As Integer, col As Integer) As String
            Dim absolute = Function(part As String) part <> "" AndAlso Not part.StartsWith("[")
            Dim index = Function(part As String, here As Integer) If(absolute(part), Integer.Parse(part), here + If(part = "", 0, Integer.Parse(part.Trim("["c, "]"c))))
            Return System.Text.RegularExpressions.Regex.Replace(formula, """[^""]*""|(?<![\w.$])R(\[-?\d+\]|\d*)C(\[-?\d+\]|\d*)(?![\w.(!])",
                Function(m As System.Text.RegularExpressions.Match) As String
                    Dim r = m.Groups(1).Value, c = m.Groups(2).Value
                    ' Quoted text, and RC1 (an A1 reference: column RC, row 1), stay.
                    If m.Value.StartsWith("""") OrElse r = "" AndAlso absolute(c) Then Return m.Value
                    Return If(absolute(c), "$", "") & Global.Microsoft.Office.Interop.Excel.Range.ColumnLetters(index(c, col)) & If(absolute(r), "$", "") & index(r, row)
                End Function, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function

        Private Sub EvaluateCell(row As Integer, col As Integer)
            Dim cell = GetCell(row, col)
            Dim result As Object
            Dim outer = Application.CallerCell
            Application.CallerCell = New Range(CType(Me, Worksheet), row, col, row, col)
            Try
                result = New FormulaEvaluator(Application, CType(Me, Worksheet)).Evaluate(cell.Formula.Substring(1))
            Catch ex As Exception
                ' Any exception raised during evaluation becomes #VALUE!, whatever its cause,
                ' whereas Excel gives the error that fits the case, such as #NAME? for an unknown
                ' function.
                result = New CellError(CellError.Names("#VALUE!"))
            Finally
                Application.CallerCell = outer
            End Try
            If TypeOf result Is Range Then result = CType(result, Range).Value2
            If TypeOf result Is Array Then
                Dim arr = CType(result, Array)
                result = If(arr.Rank = 2, arr.GetValue(arr.GetLowerBound(0), arr.GetLowerBound(1)), arr.GetValue(arr.GetLowerBound(0)))
            End If
            cell.Value = If(TypeOf result Is String, result, If(Normalize(result), 0.0))
        End Sub

        Friend Shared Function Normalize(value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is System.Reflection.Missing Then Return Nothing
            If TypeOf value Is CellError Then Return value
            If TypeOf value Is System.Runtime.InteropServices.ErrorWrapper Then Return New CellError(CType(value, System.Runtime.InteropServices.ErrorWrapper).ErrorCode)
            If TypeOf value Is Boolean OrElse TypeOf value Is Date Then Return value
            If TypeOf value Is String Then
                Dim text = CStr(value)
                If text = "" Then Return Nothing
                Dim number As Double
                If Double.TryParse(text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) Then Return number
                If text.EndsWith("%") AndAlso Double.TryParse(text.TrimEnd("%"c), NumberStyles.Float, CultureInfo.CurrentCulture, number) Then Return number / 100
                If CellError.Names.ContainsKey(text) Then Return New CellError(CellError.Names(text))
                If String.Equals(text, "TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
                If String.Equals(text, "FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
                Dim d As Date
                If text.Any(AddressOf Char.IsDigit) AndAlso text.IndexOfAny({"/"c, "-"c, ":"c}) > 0 AndAlso
                   Date.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.None, d) Then Return d
                Return text
            End If
            ' Any other IConvertible (a JSON value, say) is stored by its type code, as COM marshals it.
            If TypeOf value Is IConvertible AndAlso TypeOf value IsNot Char Then
                Dim convertible = CType(value, IConvertible)
                Select Case convertible.GetTypeCode()
                    Case TypeCode.Empty, TypeCode.DBNull : Return Nothing
                    Case TypeCode.String, TypeCode.Char : Return Normalize(convertible.ToString(CultureInfo.InvariantCulture))
                    Case TypeCode.Boolean : Return convertible.ToBoolean(CultureInfo.InvariantCulture)
                    Case TypeCode.DateTime : Return convertible.ToDateTime(CultureInfo.InvariantCulture)
                End Select
                Return convertible.ToDouble(CultureInfo.InvariantCulture)
            End If
            Return value.ToString()
        End Function

        ''' <summary>A cell's value as interop gives it: errors as their Int32 code; with asValue2,
        ''' dates as their serial number.</summary>
        Friend Function CellValue(row As Integer, col As Integer, asValue2 As Boolean) As Object
            Dim c = GetCell(row, col)
            If c Is Nothing OrElse c.Value Is Nothing Then Return Nothing
            If TypeOf c.Value Is CellError Then Return CType(c.Value, CellError).Code
            If asValue2 AndAlso TypeOf c.Value Is Date Then Return CDate(c.Value).ToOADate()
            Return c.Value
        End Function

        ''' <summary>What the cell shows: its value in Excel's general format.</summary>
        Friend Function CellText(row As Integer, col As Integer) As String
            ' The cell's NumberFormat is not consulted here: numbers always show in general form
            ' and dates in the short date pattern, whereas Excel displays each value through its
            ' number format.
            Dim c = GetCell(row, col)
            If c Is Nothing OrElse c.Value Is Nothing Then Return ""
            If TypeOf c.Value Is Boolean Then Return If(CBool(c.Value), "TRUE", "FALSE")
            If TypeOf c.Value Is Date Then Return CDate(c.Value).ToString("d", CultureInfo.CurrentCulture)
            If TypeOf c.Value Is Double Then Return CDbl(c.Value).ToString("G10", CultureInfo.CurrentCulture)
            Return c.Value.ToString()
        End Function

        ''' <summary>The formula, or the constant as Excel writes it in the formula bar.</summary>
        Friend Function CellFormula(row As Integer, col As Integer) As String
            Dim c = GetCell(row, col)
            If c Is Nothing Then Return ""
            If c.Formula IsNot Nothing Then Return c.Formula
            If c.Value Is Nothing Then Return ""
            If TypeOf c.Value Is Date Then Return CDate(c.Value).ToOADate().ToString(CultureInfo.InvariantCulture)
            If TypeOf c.Value Is Double Then Return CDbl(c.Value).ToString("R", CultureInfo.InvariantCulture)
            If TypeOf c.Value Is Boolean Then Return If(CBool(c.Value), "TRUE", "FALSE")
            Return c.Value.ToString()
        End Function

        Friend Sub SetNumberFormat(row As Integer, col As Integer, format As Object)
            CellAt(row, col).NumberFormat = format
        End Sub

        Friend Sub ClearCell(row As Integer, col As Integer, contents As Boolean, formats As Boolean)
            Dim c = GetCell(row, col)
            If c Is Nothing Then Return
            If contents Then
                c.Value = Nothing
                c.Formula = Nothing
            End If
            If formats Then c.NumberFormat = Nothing
            If c.Value Is Nothing AndAlso c.Formula Is Nothing AndAlso c.NumberFormat Is Nothing Then _cells.Remove(CellKey(row, col))
        End Sub

        ''' <summary>The holder that keeps what is set on a formatting member of a range (by its address).</summary>
        Friend Function Holder(Of T As New)(kind As String, address As String) As T
            Dim k = kind & "|" & address
            Dim h As Object = Nothing
            If Not _holders.TryGetValue(k, h) Then
                h = New T()
                _holders(k) = h
            End If
            Return CType(h, T)
        End Function

        Friend Sub ClearHolders(address As String)
            For Each k In _holders.Keys.Where(Function(x) x.EndsWith("|" & address)).ToList()
                _holders.Remove(k)
            Next
        End Sub
    End Class

    Public Class Worksheet
        Inherits _Worksheet
        Friend Sub New(book As Workbook, name As String)
            MyBase.New(book, name)
        End Sub
    End Class
End Namespace

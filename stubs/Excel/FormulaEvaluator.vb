' Stand-in for Excel's formula engine (Microsoft.Office.Interop.Excel): evaluates the formulas
' that cells and Application.Evaluate are given. It knows numbers, text, references, the
' operators, the few Excel functions the add-in's formulas use and the WorksheetFunction ones;
' RTD and every other name go to the add-in through HostHooks, as Excel hands them to it.
Imports System.Globalization

Namespace Microsoft.Office.Interop.Excel

    Friend Class FormulaEvaluator
        Private ReadOnly _app As _Application
        Private ReadOnly _sheet As Worksheet
        Private _text As String
        Private _pos As Integer

        ''' <summary>Raised inside the evaluator for an error value, which then becomes the result.</summary>
        Private Class ErrorValue
            Inherits Exception
            Public ReadOnly Code As Integer
            Public Sub New(code As Integer)
                Me.Code = code
            End Sub
        End Class

        Public Sub New(app As _Application, sheet As Worksheet)
            _app = app
            _sheet = sheet
        End Sub

        ''' <summary>The value of a formula given without its "=": Double, String, Boolean, a Range,
        ''' an array, or an error (CellError, or the ErrorWrapper a worksheet function gave).</summary>
        Public Function Evaluate(formula As String) As Object
            _text = formula
            _pos = 0
            Try
                Dim result = Comparison()
                SkipSpaces()
                If _pos < _text.Length Then Throw New ErrorValue(CellError.Names("#NAME?"))
                Return result
            Catch e As ErrorValue
                Return New CellError(e.Code)
            End Try
        End Function

        Private Sub SkipSpaces()
            While _pos < _text.Length AndAlso _text(_pos) = " "c
                _pos += 1
            End While
        End Sub

        Private Function Accept(token As String) As Boolean
            SkipSpaces()
            If String.Compare(_text, _pos, token, 0, token.Length, StringComparison.Ordinal) = 0 Then
                _pos += token.Length
                Return True
            End If
            Return False
        End Function

        Private Function Comparison() As Object
            Dim left = Concatenation()
            Do
                Dim op = {"<>", "<=", ">=", "=", "<", ">"}.FirstOrDefault(Function(o) Accept(o))
                If op Is Nothing Then Return left
                Dim right = Concatenation()
                Dim a = Scalar(left), b = Scalar(right)
                Dim cmp As Integer
                ' When text meets a number, the number is turned into text and the two are
                ' compared as text, so 1="1" gives TRUE here. Excel ranks every number below every
                ' text value, so it gives FALSE.
                If TypeOf a Is String OrElse TypeOf b Is String Then
                    cmp = String.Compare(CStr(If(a, "")), CStr(If(b, "")), StringComparison.OrdinalIgnoreCase)
                Else
                    cmp = ToNumber(a).CompareTo(ToNumber(b))
                End If
                Select Case op
                    Case "=" : left = cmp = 0
                    Case "<>" : left = cmp <> 0
                    Case "<" : left = cmp < 0
                    Case ">" : left = cmp > 0
                    Case "<=" : left = cmp <= 0
                    Case Else : left = cmp >= 0
                End Select
            Loop
        End Function

        Private Function Concatenation() As Object
            Dim left = Additive()
            While Accept("&")
                left = ToText(left) & ToText(Additive())
            End While
            Return left
        End Function

        Private Function Additive() As Object
            Dim left = Term()
            Do
                If Accept("+") Then
                    left = ToNumber(left) + ToNumber(Term())
                ElseIf Accept("-") Then
                    left = ToNumber(left) - ToNumber(Term())
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function Term() As Object
            Dim left = Power()
            Do
                If Accept("*") Then
                    left = ToNumber(left) * ToNumber(Power())
                ElseIf Accept("/") Then
                    Dim d = ToNumber(Power())
                    If d = 0 Then Throw New ErrorValue(CellError.Names("#DIV/0!"))
                    left = ToNumber(left) / d
                Else
                    Return left
                End If
            Loop
        End Function

        Private Function Power() As Object
            Dim left = Unary()
            While Accept("^")
                left = ToNumber(left) ^ ToNumber(Unary())
            End While
            Return left
        End Function

        Private Function Unary() As Object
            If Accept("-") Then Return -ToNumber(Unary())
            If Accept("+") Then Return Unary()
            Dim value = Primary()
            If Accept("%") Then Return ToNumber(value) / 100
            Return value
        End Function

        Private Function Primary() As Object
            SkipSpaces()
            If _pos >= _text.Length Then Throw New ErrorValue(CellError.Names("#VALUE!"))
            Dim ch = _text(_pos)
            If Accept("(") Then
                Dim inner = Comparison()
                If Not Accept(")") Then Throw New ErrorValue(CellError.Names("#NAME?"))
                Return inner
            End If
            If ch = """"c Then
                Dim sb As New System.Text.StringBuilder()
                _pos += 1
                Do
                    If _pos >= _text.Length Then Throw New ErrorValue(CellError.Names("#VALUE!"))
                    If _text(_pos) = """"c Then
                        If _pos + 1 < _text.Length AndAlso _text(_pos + 1) = """"c Then
                            sb.Append(""""c)
                            _pos += 2
                            Continue Do
                        End If
                        _pos += 1
                        Exit Do
                    End If
                    sb.Append(_text(_pos))
                    _pos += 1
                Loop
                Return sb.ToString()
            End If
            If Char.IsDigit(ch) OrElse ch = "."c Then
                Dim start = _pos
                While _pos < _text.Length AndAlso (Char.IsDigit(_text(_pos)) OrElse _text(_pos) = "."c OrElse
                      ((_text(_pos) = "E"c OrElse _text(_pos) = "e"c) AndAlso _pos + 1 < _text.Length) OrElse
                      ((_text(_pos) = "+"c OrElse _text(_pos) = "-"c) AndAlso (_text(_pos - 1) = "E"c OrElse _text(_pos - 1) = "e"c)))
                    _pos += 1
                End While
                ' A row range such as 1:3 starts with digits too.
                If _pos < _text.Length AndAlso _text(_pos) = ":"c Then
                    _pos = start
                Else
                    Return Double.Parse(_text.Substring(start, _pos - start), CultureInfo.InvariantCulture)
                End If
            End If
            If ch = "#"c Then
                Dim name = CellError.Names.Keys.FirstOrDefault(Function(k) String.Compare(_text, _pos, k, 0, k.Length, StringComparison.OrdinalIgnoreCase) = 0)
                If name Is Nothing Then Throw New ErrorValue(CellError.Names("#NAME?"))
                _pos += name.Length
                Return New CellError(CellError.Names(name))
            End If
            Dim wordStart = _pos
            If ch = "'"c Then
                _pos = _text.IndexOf("'"c, _pos + 1) + 1
                If _pos = 0 Then Throw New ErrorValue(CellError.Names("#NAME?"))
            End If
            While _pos < _text.Length AndAlso (Char.IsLetterOrDigit(_text(_pos)) OrElse "_.$!:".Contains(_text(_pos)))
                _pos += 1
            End While
            Dim word = _text.Substring(wordStart, _pos - wordStart)
            If word = "" Then Throw New ErrorValue(CellError.Names("#NAME?"))
            If Accept("(") Then
                Dim args As New List(Of Object)
                If Not Accept(")") Then
                    Do
                        SkipSpaces()
                        ' Every argument is evaluated before the function is called, and an error
                        ' in one of them ends the whole formula. So IF(TRUE,1,1/0) gives #DIV/0!
                        ' here, while Excel evaluates only the chosen branch and gives 1.
                        args.Add(If(_pos < _text.Length AndAlso (_text(_pos) = ","c OrElse _text(_pos) = ")"c), System.Reflection.Missing.Value, Comparison()))
                    Loop While Accept(",")
                    If Not Accept(")") Then Throw New ErrorValue(CellError.Names("#NAME?"))
                End If
                Return CallFunction(word, args.ToArray())
            End If
            If String.Equals(word, "TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
            If String.Equals(word, "FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
            Try
                ' A bare word of letters, such as TAX, parses as that whole column when it lies
                ' within the sheet's columns, instead of giving #NAME?. Excel needs the TAX:TAX
                ' form for a column and resolves defined names, which are not looked up here.
                Return Range.Parse(_sheet, word)
            Catch ex As Exception
                Throw New ErrorValue(CellError.Names("#NAME?"))
            End Try
        End Function

        ''' <summary>A range's single value (its top-left cell) for an operator.</summary>
        Private Shared Function Scalar(v As Object) As Object
            ' An operator always takes the top-left cell of a range. Excel instead intersects the
            ' range with the formula's row or column, or works over the whole array.
            If TypeOf v Is Range Then v = CType(v, Range).Cells(1, 1).Value2
            If TypeOf v Is Array Then
                Dim arr = CType(v, Array)
                v = If(arr.Rank = 2, arr.GetValue(arr.GetLowerBound(0), arr.GetLowerBound(1)), arr.GetValue(arr.GetLowerBound(0)))
            End If
            If TypeOf v Is CellError Then Throw New ErrorValue(CType(v, CellError).Code)
            If TypeOf v Is System.Runtime.InteropServices.ErrorWrapper Then Throw New ErrorValue(CType(v, System.Runtime.InteropServices.ErrorWrapper).ErrorCode)
            If TypeOf v Is Integer AndAlso CellError.Names.ContainsValue(CInt(v)) Then Throw New ErrorValue(CInt(v))
            Return v
        End Function

        Private Shared Function ToNumber(v As Object) As Double
            v = Scalar(v)
            If v Is Nothing Then Return 0
            If TypeOf v Is Date Then Return CDate(v).ToOADate()
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            If TypeOf v Is String Then
                Dim d As Double
                If Not Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Throw New ErrorValue(CellError.Names("#VALUE!"))
                Return d
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

        Private Shared Function ToText(v As Object) As String
            v = Scalar(v)
            If v Is Nothing Then Return ""
            If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
            If TypeOf v Is Double Then Return CDbl(v).ToString("G15", CultureInfo.CurrentCulture)
            Return CStr(v)
        End Function

        Private Function CallFunction(name As String, args As Object()) As Object
            Select Case name.ToUpperInvariant()
                Case "TODAY" : Return Date.Today.ToOADate()
                Case "NOW" : Return Date.Now.ToOADate()
                Case "WEEKDAY"
                    ' Type 1 (the default): Sunday 1 ... Saturday 7; type 2: Monday 1 ... Sunday 7.
                    Dim day = CInt(Date.FromOADate(ToNumber(args(0))).DayOfWeek)
                    ' Any kind other than 2 or 3 gives the type-1 numbering here. Excel also
                    ' supports types 11 to 17 and returns #NUM! for an unknown type.
                    Dim kind = If(args.Length > 1 AndAlso TypeOf args(1) IsNot System.Reflection.Missing, CInt(ToNumber(args(1))), 1)
                    Return CDbl(If(kind = 2, (day + 6) Mod 7 + 1, If(kind = 3, (day + 6) Mod 7, day + 1)))
                Case "MROUND"
                    Dim n = ToNumber(args(0)), m = ToNumber(args(1))
                    If m = 0 Then Return 0.0
                    If Math.Sign(n) * Math.Sign(m) < 0 Then Throw New ErrorValue(CellError.Names("#NUM!"))
                    Return Math.Round(n / m, MidpointRounding.AwayFromZero) * m
                Case "SUM" : Return args.Sum(Function(a) WorksheetFunction.Numbers(a).Sum())
                Case "IF"
                    Dim yes = ToNumber(args(0)) <> 0
                    If yes Then Return If(args.Length > 1, args(1), True)
                    Return If(args.Length > 2, args(2), False)
                Case "RTD"
                    ' The host answers errors with interop's Int32 codes, which a cell holds as errors.
                    Dim value = _app.WorksheetFunction.RTD(args(0), If(Given(args.ElementAtOrDefault(1)), args(1), ""), args.ElementAtOrDefault(2),
                        args.ElementAtOrDefault(3), args.ElementAtOrDefault(4), args.ElementAtOrDefault(5), args.ElementAtOrDefault(6),
                        args.ElementAtOrDefault(7), args.ElementAtOrDefault(8), args.ElementAtOrDefault(9), args.ElementAtOrDefault(10), args.ElementAtOrDefault(11))
                    If TypeOf value Is Integer AndAlso CellError.Names.ContainsValue(CInt(value)) Then Return New CellError(CInt(value))
                    Return value
            End Select
            Dim method = GetType(WorksheetFunction).GetMethods().FirstOrDefault(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase) AndAlso m.DeclaringType Is GetType(WorksheetFunction))
            If method IsNot Nothing Then
                Try
                    Return CompilerServices.NewLateBinding.LateCall(_app.WorksheetFunction, Nothing, method.Name, args, Nothing, Nothing, Nothing, False)
                Catch ex As Exception
                    Throw New ErrorValue(CellError.Names("#VALUE!"))
                End Try
            End If
            Dim udf = HostHooks.Udf
            If udf Is Nothing Then Throw New ErrorValue(CellError.Names("#NAME?"))
            Return udf(name, args)
        End Function
    End Class
End Namespace

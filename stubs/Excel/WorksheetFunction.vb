' Stand-in for Excel's WorksheetFunction (Microsoft.Office.Interop.Excel): the worksheet functions
' the add-in calls, computed here as Excel computes them. RTD hands over to the add-in framework's
' host side through HostHooks.Rtd.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Excel

    Public Class WorksheetFunction
        Private ReadOnly _app As _Application

        Friend Sub New(app As _Application)
            _app = app
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return _app.Application
            End Get
        End Property

        ''' <summary>What WorksheetFunction raises where Excel's function gives an error value.</summary>
        Private Shared Function Fails(name As String) As COMException
            Return New COMException("Unable to get the " & name & " property of the WorksheetFunction class", -2146827284)
        End Function

        ''' <summary>A range argument as its value (one cell) or values (a block).</summary>
        Friend Shared Function ValueOf(arg As Object) As Object
            Return If(TypeOf arg Is Range, CType(arg, Range).Value2, arg)
        End Function

        ''' <summary>The numbers in the arguments' ranges and arrays (text, truth values and blanks skipped).</summary>
        Friend Shared Function Numbers(arg As Object) As List(Of Double)
            Dim values = ValueOf(arg)
            Dim list As New List(Of Double)
            If TypeOf values Is Array Then
                For Each v In CType(values, Array)
                    If IsNumberValue(v) Then list.Add(Convert.ToDouble(v))
                Next
            ElseIf values IsNot Nothing Then
                list.Add(Convert.ToDouble(values))
            End If
            Return list
        End Function

        Private Shared Function IsNumberValue(v As Object) As Boolean
            Return v IsNot Nothing AndAlso (TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long OrElse
                                             TypeOf v Is Short OrElse TypeOf v Is Byte OrElse TypeOf v Is Date OrElse
                                             (TypeOf v Is Integer AndAlso Not IsErrorCode(v)))
        End Function

        Private Shared Function IsErrorCode(v As Object) As Boolean
            Return TypeOf v Is Integer AndAlso CellError.Names.ContainsValue(CInt(v))
        End Function

        ''' <summary>Rows become columns: a 1-based 2-D array, or a 1-D one where the result is one row.</summary>
        Public Function Transpose(Arg1 As Object) As Object
            Dim values = ValueOf(Arg1)
            Dim arr = TryCast(values, Array)
            If arr Is Nothing Then Return values
            Dim rows, cols As Integer
            Dim getAt As Func(Of Integer, Integer, Object)
            If arr.Rank = 1 Then
                rows = 1 : cols = arr.Length
                getAt = Function(r, c) arr.GetValue(arr.GetLowerBound(0) + c)
            Else
                rows = arr.GetLength(0) : cols = arr.GetLength(1)
                getAt = Function(r, c) arr.GetValue(arr.GetLowerBound(0) + r, arr.GetLowerBound(1) + c)
            End If
            If cols = 1 Then
                Dim line = Array.CreateInstance(GetType(Object), {rows}, {1})
                For r = 0 To rows - 1
                    line.SetValue(Cell(getAt(r, 0)), r + 1)
                Next
                Return line
            End If
            Dim result = Array.CreateInstance(GetType(Object), {cols, rows}, {1, 1})
            For r = 0 To rows - 1
                For c = 0 To cols - 1
                    result.SetValue(Cell(getAt(r, c)), c + 1, r + 1)
                Next
            Next
            Return result
        End Function

        ''' <summary>A value as Excel hands it back from an array: numbers as Double.</summary>
        Private Shared Function Cell(v As Object) As Object
            If IsNumberValue(v) AndAlso TypeOf v IsNot Date Then Return Convert.ToDouble(v)
            Return v
        End Function

        Public Function IsNumber(Arg1 As Object) As Boolean
            Return IsNumberValue(ValueOf(Arg1))
        End Function

        Public Function IsText(Arg1 As Object) As Boolean
            Return TypeOf ValueOf(Arg1) Is String
        End Function

        Public Function IsNonText(Arg1 As Object) As Boolean
            Return Not IsText(Arg1)
        End Function

        Public Function IsLogical(Arg1 As Object) As Boolean
            Return TypeOf ValueOf(Arg1) Is Boolean
        End Function

        Public Function IsError(Arg1 As Object) As Boolean
            Dim v = ValueOf(Arg1)
            Return IsErrorCode(v) OrElse TypeOf v Is ErrorWrapper
        End Function

        ''' <summary>An error other than #N/A.</summary>
        Public Function IsErr(Arg1 As Object) As Boolean
            Return IsError(Arg1) AndAlso Not (TypeOf ValueOf(Arg1) Is Integer AndAlso CInt(ValueOf(Arg1)) = HostHooks.ErrNA)
        End Function

        ''' <summary>The 1-based position of Arg1 in Arg2 from Arg3 on, case-sensitive; raises where
        ''' Excel gives #VALUE!.</summary>
        Public Function Find(Arg1 As String, Arg2 As String, Optional Arg3 As Object = Nothing) As Double
            Dim start = If(Given(Arg3), CInt(Arg3), 1)
            Dim within = If(CStr(ValueOf(Arg2)), "")
            If start < 1 OrElse start > within.Length + 1 Then Throw Fails("Find")
            Dim at = within.IndexOf(If(CStr(ValueOf(Arg1)), ""), start - 1, StringComparison.Ordinal)
            If at < 0 Then Throw Fails("Find")
            Return at + 1
        End Function

        ''' <summary>The text without its non-printing characters (codes 0 to 31).</summary>
        Public Function Clean(Arg1 As String) As String
            Return New String(If(CStr(ValueOf(Arg1)), "").Where(Function(ch) AscW(ch) >= 32).ToArray())
        End Function

        ''' <summary>Population variance of the numbers.</summary>
        Public Function VarP(ParamArray Args As Object()) As Double
            Dim xs = Args.SelectMany(Function(a) Numbers(a)).ToList()
            If xs.Count = 0 Then Throw Fails("VarP")
            Dim mean = xs.Average()
            Return xs.Sum(Function(x) (x - mean) ^ 2) / xs.Count
        End Function

        ''' <summary>Population covariance of two equally long series.</summary>
        Public Function Covar(Arg1 As Object, Arg2 As Object) As Double
            Dim xs = Numbers(Arg1), ys = Numbers(Arg2)
            If xs.Count = 0 OrElse xs.Count <> ys.Count Then Throw Fails("Covar")
            Dim mx = xs.Average(), my = ys.Average()
            Return Enumerable.Range(0, xs.Count).Sum(Function(i) (xs(i) - mx) * (ys(i) - my)) / xs.Count
        End Function

        ''' <summary>The value of an RTD server's topic, from the add-in framework's host; #N/A when
        ''' no host answers.</summary>
        Public Function RTD(progID As Object, server As Object, topic1 As Object, Optional topic2 As Object = Nothing,
                            Optional topic3 As Object = Nothing, Optional topic4 As Object = Nothing, Optional topic5 As Object = Nothing,
                            Optional topic6 As Object = Nothing, Optional topic7 As Object = Nothing, Optional topic8 As Object = Nothing,
                            Optional topic9 As Object = Nothing, Optional topic10 As Object = Nothing) As Object
            Dim topics = {topic1, topic2, topic3, topic4, topic5, topic6, topic7, topic8, topic9, topic10}.
                TakeWhile(Function(t) Given(t)).
                Select(Function(t) CStr(ValueOf(t))).ToArray()
            Dim hook = HostHooks.Rtd
            If hook Is Nothing Then Return HostHooks.ErrNA
            Return hook(CStr(ValueOf(progID)), If(CStr(ValueOf(server)), ""), topics)
        End Function
    End Class
End Namespace

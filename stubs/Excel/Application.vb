' Stand-in for Excel itself (Microsoft.Office.Interop.Excel.Application): Excel can't be had here,
' so this plain host keeps workbooks, worksheets and their cells in memory, so that what the
' add-in writes can be read back. It draws nothing; formatting members only keep what is set.
Imports System.Windows.Forms

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>Hooks the host program (stubs/AddinExpress) sets so that Excel's RTD(...) and the
    ''' add-in's own worksheet functions in a formula reach the add-in.</summary>
    Friend Module Arguments
        ''' <summary>Whether an optional argument was given (neither Nothing nor Missing).</summary>
        Public Function Given(argument As Object) As Boolean
            Return argument IsNot Nothing AndAlso TypeOf argument IsNot System.Reflection.Missing
        End Function
    End Module

    Public NotInheritable Class HostHooks
        ''' <summary>RTD(progId, server, topics): the value of the RTD server's topic.</summary>
        Public Shared Property Rtd As Func(Of String, String, String(), Object)
        ''' <summary>A worksheet function that Excel doesn't hold itself, by name, with its
        ''' arguments (a range argument is the Range): the add-in's registered function.</summary>
        Public Shared Property Udf As Func(Of String, Object(), Object)
        ''' <summary>Excel's #N/A error value as interop returns it.</summary>
        Public Const ErrNA As Integer = -2146826246
    End Class

    Public Class _Application
        Public Event NewWorkbook(Wb As Workbook)
        Public Event WorkbookOpen(Wb As Workbook)

        Private ReadOnly _workbooks As Workbooks
        Private ReadOnly _functions As WorksheetFunction
        Private ReadOnly _rtd As RTD

        Protected Sub New()
            _workbooks = New Workbooks(Me)
            _functions = New WorksheetFunction(Me)
            _rtd = New RTD(Me)
        End Sub

        Friend Sub RaiseNewWorkbook(wb As Workbook)
            RaiseEvent NewWorkbook(wb)
        End Sub

        Friend Sub RaiseWorkbookOpen(wb As Workbook)
            RaiseEvent WorkbookOpen(wb)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return CType(Me, Application)
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Private _activeWorkbook As Workbook

        Public Property ActiveWorkbook As Workbook
            Get
                Return _activeWorkbook
            End Get
            Friend Set(value As Workbook)
                _activeWorkbook = value
            End Set
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property

        Friend ReadOnly Property ActiveWorksheet As Worksheet
            Get
                Return ActiveWorkbook?.ActiveWorksheet
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook?.Sheets
            End Get
        End Property

        Public ReadOnly Property ActiveCell As Range
            Get
                Return ActiveWorksheet?.ActiveCellRange
            End Get
        End Property

        Public ReadOnly Property Selection As Object
            Get
                Return ActiveWorksheet?.SelectionRange
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveWorksheet.GetRange(Cell1, Cell2)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWorksheet.Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveWorksheet.Rows
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return ActiveWorkbook?.Window
            End Get
        End Property

        Public ReadOnly Property WorksheetFunction As WorksheetFunction
            Get
                Return _functions
            End Get
        End Property

        Public ReadOnly Property RTD As RTD
            Get
                Return _rtd
            End Get
        End Property

        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public Property ScreenUpdating As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property EnableEvents As Boolean = True
        Public Property Visible As Boolean = True
        Public Property StatusBar As Object = False

        ''' <summary>The range last copied (Range.Copy with no destination), for Paste and PasteSpecial.</summary>
        Friend Property Clipboard As Range

        ''' <summary>True while copied cells wait to be pasted; setting False or 0 forgets them.</summary>
        Public Property CutCopyMode As Object
            Get
                Return Clipboard IsNot Nothing
            End Get
            Set(value As Object)
                If value Is Nothing OrElse (TypeOf value Is Boolean AndAlso Not CBool(value)) OrElse (IsNumeric(value) AndAlso CDbl(value) = 0) Then Clipboard = Nothing
            End Set
        End Property

        ''' <summary>The cell whose formula is being calculated (for the add-in framework's host, which
        ''' answers a worksheet function's question for its caller); Nothing outside a calculation.</summary>
        Public ReadOnly Property Caller As Object
            Get
                Return CallerCell
            End Get
        End Property

        Friend Property CallerCell As Range

        Public Sub Calculate()
            For Each wb As Workbook In _workbooks
                For Each ws As Worksheet In wb.Worksheets
                    ws.Calculate()
                Next
            Next
        End Sub

        Public Sub CalculateFull()
            Calculate()
        End Sub

        Public Sub CalculateFullRebuild()
            Calculate()
        End Sub

        ''' <summary>Evaluates a formula (without its leading "=") as Excel does, on the active sheet.</summary>
        Public Function Evaluate(Name As Object) As Object
            Dim result = New FormulaEvaluator(Me, ActiveWorksheet).Evaluate(CStr(Name))
            If TypeOf result Is System.Runtime.InteropServices.ErrorWrapper Then Return CType(result, System.Runtime.InteropServices.ErrorWrapper).ErrorCode
            Return If(TypeOf result Is CellError, CType(result, CellError).Code, result)
        End Function

        Public Function Intersect(Arg1 As Range, Arg2 As Range) As Range
            Dim r1 = Math.Max(Arg1.Row, Arg2.Row), c1 = Math.Max(Arg1.Column, Arg2.Column)
            Dim r2 = Math.Min(Arg1.LastRow, Arg2.LastRow), c2 = Math.Min(Arg1.LastColumn, Arg2.LastColumn)
            If r1 > r2 OrElse c1 > c2 OrElse Arg1.Worksheet IsNot Arg2.Worksheet Then Return Nothing
            Return New Range(Arg1.Worksheet, r1, c1, r2, c2)
        End Function

        ''' <summary>Excel's input box: text, a number (Type 1) or a range (Type 8, typed as an
        ''' address); Cancel gives False.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing,
                                 Optional Left As Object = Nothing, Optional Top As Object = Nothing,
                                 Optional HelpFile As Object = Nothing, Optional HelpContextID As Object = Nothing,
                                 Optional Type As Object = Nothing) As Object
            Dim initial As String = ""
            Dim kind = If(Given(Type), CInt(Type), 2)
            If kind = 8 Then
                initial = CType(Selection, Range)?.Address()
            ElseIf Given([Default]) Then
                initial = CStr([Default])
            End If
            Dim caption As String = If(Given(Title), CStr(Title), "Input")
            Using form As New Form With {.Text = caption, .Width = 420, .Height = 160, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen}
                Dim label As New Label With {.Text = Prompt, .Left = 10, .Top = 10, .Width = 390, .Height = 30}
                Dim box As New TextBox With {.Text = initial, .Left = 10, .Top = 45, .Width = 390}
                Dim ok As New Button With {.Text = "OK", .Left = 240, .Top = 80, .DialogResult = DialogResult.OK}
                Dim cancel As New Button With {.Text = "Cancel", .Left = 325, .Top = 80, .DialogResult = DialogResult.Cancel}
                form.Controls.AddRange(New Control() {label, box, ok, cancel})
                form.AcceptButton = ok
                form.CancelButton = cancel
                If form.ShowDialog() <> DialogResult.OK Then Return False
                If kind = 8 Then Return Range(box.Text)
                If kind = 1 Then Return Double.Parse(box.Text)
                Return box.Text
            End Using
        End Function

        ''' <summary>Asks for a file name to save to; Cancel gives False.</summary>
        Public Function GetSaveAsFilename(Optional InitialFilename As Object = Nothing, Optional FileFilter As Object = Nothing,
                                          Optional FilterIndex As Object = Nothing, Optional Title As Object = Nothing,
                                          Optional ButtonText As Object = Nothing) As Object
            Using dialog As New SaveFileDialog()
                If Given(InitialFilename) Then dialog.FileName = CStr(InitialFilename)
                If Given(FileFilter) Then dialog.Filter = String.Join("|", CStr(FileFilter).Split(","c).Select(Function(s) s.Trim()))
                If Given(FilterIndex) Then dialog.FilterIndex = CInt(FilterIndex)
                If Given(Title) Then dialog.Title = CStr(Title)
                If dialog.ShowDialog() <> DialogResult.OK Then Return False
                Return dialog.FileName
            End Using
        End Function

    End Class

    Public Class Application
        Inherits _Application
    End Class

    ''' <summary>Excel's RTD settings object (Application.RTD).</summary>
    Public Class RTD
        Private ReadOnly _app As _Application

        Friend Sub New(app As _Application)
            _app = app
        End Sub

        Public Property ThrottleInterval As Integer = 2000

        ''' <summary>Asks the RTD servers for new values now: the formulas are calculated again.</summary>
        Public Sub RefreshData()
            _app.Calculate()
        End Sub
    End Class

    ''' <summary>A workbook's window: only keeps what is set.</summary>
    Public Class Window
        Public Property DisplayGridlines As Boolean = True
        Public Property FreezePanes As Boolean
        Public Property SplitRow As Integer
        Public Property SplitColumn As Integer
    End Class
End Namespace

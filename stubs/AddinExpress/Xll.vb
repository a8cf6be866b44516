' Stand-in for Add-in Express's XLL modules (AddinExpress.MSO.ADXXLLModule and its additional
' modules): the categories, function and parameter descriptors the designer code creates, the
' caller's reference and Excel's error values. Excel calls the functions through Host.vb
' (ADXHost.CallFunction), which reaches the Public Shared methods of each module's XLLContainer.
Imports System.ComponentModel

Namespace AddinExpress.MSO

    Public Enum ADXExcelWorksheetFunction
        Caller
        SheetNm
    End Enum

    ''' <summary>An Excel error value as a worksheet function gives or takes it.</summary>
    Public Enum ADXExcelError
        xlErrorValue = 15
        xlErrorName = 29
        xlErrorNA = 42
    End Enum

    ''' <summary>Excel's error numbers (CVErr).</summary>
    Public Enum ADXxlCVError
        xlErrNull = 2000
    End Enum

    Public Class ADXXLLModule
        Inherits Component

        Private Shared _current As ADXXLLModule
        <ThreadStatic> Friend Shared CallerRef As ADXExcelRef

        Public Sub New()
            _current = Me
        End Sub

        Public Shared ReadOnly Property CurrentInstance As ADXXLLModule
            Get
                Return _current
            End Get
        End Property

        Public Property AddinName As String
        ''' <summary>The additional modules, loaded by their ProgID with this one.</summary>
        Public ReadOnly Property Modules As New List(Of ADXXLLAdditionalModuleItem)
        ''' <summary>Excel's function wizard: the stand-in has none, so no call comes from it.</summary>
        Public ReadOnly Property IsInFunctionWizard As Boolean = False

        Public Event OnError(e As ADXErrorEventArgs)

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        ''' <summary>COM registration with Excel: there is no registry to write here.</summary>
        Public Shared Sub RegisterXLLInternal(t As Type)
        End Sub

        Public Shared Sub UnregisterXLLInternal(t As Type)
        End Sub

        ''' <summary>Excel's own functions for the function being computed: Caller gives the
        ''' calling cells' reference (Nothing outside a cell), SheetNm a reference's "[Book]Sheet".</summary>
        Public Function CallWorksheetFunction(func As ADXExcelWorksheetFunction, ParamArray args As Object()) As Object
            Select Case func
                Case ADXExcelWorksheetFunction.Caller
                    Return CallerRef
                Case Else
                    Dim ref = CType(args(0), ADXExcelRef)
                    Return "[" & ref.Sheet.Parent.Name & "]" & ref.Sheet.Name
            End Select
        End Function

        ''' <summary>Raises OnError for what a function threw; True when a handler handled it.</summary>
        Friend Function RaiseError(ex As Exception) As Boolean
            Dim e As New ADXErrorEventArgs(ex)
            RaiseEvent OnError(e)
            Return e.Handled
        End Function
    End Class

    Public Class ADXXLLAdditionalModule
        Inherits Component

        Public Property ModuleName As String

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function
    End Class

    Public Class ADXXLLAdditionalModuleItem
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The COM ProgID of the additional module to load.</summary>
        Public Property ModuleProgID As String
        ''' <summary>The module loaded for it.</summary>
        Friend [Module] As ADXXLLAdditionalModule
    End Class

    Public Class ADXExcelFunctionCategory
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property CategoryName As String
        Public ReadOnly Property FunctionDescriptors As New List(Of ADXExcelFunctionDescriptor)
    End Class

    ''' <summary>Registers the XLLContainer method named FunctionName with Excel.</summary>
    Public Class ADXExcelFunctionDescriptor
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property FunctionName As String = ""
        Public Property Description As String
        Public Property IsHidden As Boolean
        Public Property IsThreadSafe As Boolean
        Public ReadOnly Property ParameterDescriptors As New List(Of ADXExcelParameterDescriptor)
    End Class

    Public Class ADXExcelParameterDescriptor
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ParameterName As String
        Public Property Description As String
    End Class

    ''' <summary>A reference to a block of cells of a sheet; rows and columns count from 0.</summary>
    Public Class ADXExcelRef
        Public ReadOnly Property RowFirst As Integer
        Public ReadOnly Property RowLast As Integer
        Public ReadOnly Property ColumnFirst As Integer
        Public ReadOnly Property ColumnLast As Integer
        Friend ReadOnly Sheet As Object

        Friend Sub New(sheet As Object, rowFirst As Integer, columnFirst As Integer, rowLast As Integer, columnLast As Integer)
            Me.Sheet = sheet
            Me.RowFirst = rowFirst
            Me.ColumnFirst = columnFirst
            Me.RowLast = rowLast
            Me.ColumnLast = columnLast
        End Sub

        ''' <summary>The reference in A1 style: "$C$1", or "$A$1:$B$4" for a block.</summary>
        Public Function ConvertToA1Style() As String
            Dim first = Cell(RowFirst, ColumnFirst)
            If RowFirst = RowLast AndAlso ColumnFirst = ColumnLast Then Return first
            Return first & ":" & Cell(RowLast, ColumnLast)
        End Function

        Private Shared Function Cell(row As Integer, column As Integer) As String
            Dim letters = ""
            Dim n = column + 1
            Do While n > 0
                letters = ChrW(AscW("A"c) + (n - 1) Mod 26) & letters
                n = (n - 1) \ 26
            Loop
            Return "$" & letters & "$" & (row + 1).ToString()
        End Function
    End Class

End Namespace

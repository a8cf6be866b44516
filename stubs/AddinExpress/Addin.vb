' Stand-in for Add-in Express's COM add-in module (AddinExpress.MSO.ADXAddinModule) and the
' components its designer code creates beside the ribbon: the Excel application events and the
' context menu. Excel loads the module through Host.vb (ADXHost), which raises its events.
Imports System.ComponentModel
Imports System.Threading

Namespace AddinExpress.MSO

    Public Enum ADXOfficeHostApp
        Excel = 1
    End Enum

    Public Class ADXAddinModule
        Inherits Component

        Private Shared _current As ADXAddinModule
        Private _context As SynchronizationContext

        Public Sub New()
            _current = Me
        End Sub

        ''' <summary>The add-in module Excel has loaded.</summary>
        Public Shared ReadOnly Property CurrentInstance As ADXAddinModule
            Get
                Return _current
            End Get
        End Property

        ''' <summary>The Excel Application the add-in is loaded in.</summary>
        Public Property HostApplication As Object
        Public Property AddinName As String
        Public Property SupportedApps As ADXOfficeHostApp

        Public Event AddinStartupComplete As EventHandler
        Public Event AddinBeginShutdown As EventHandler
        Public Event AddinFinalize As EventHandler
        Public Event OnRibbonBeforeLoad(sender As Object, e As ADXRibbonBeforeLoadEventArgs)
        Public Event OnSendMessage(sender As Object, e As ADXSendMessageEventArgs)
        Public Event OnTaskPaneBeforeShow(sender As Object, e As AddinExpress.XL.ADXTaskPaneShowEventArgs)
        Public Event OnError(e As ADXErrorEventArgs)

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        Public Overridable Sub UninstallControls()
        End Sub

        ''' <summary>COM registration with Office: there is no registry to write here.</summary>
        Public Shared Sub ADXRegister(t As Type)
        End Sub

        Public Shared Sub ADXUnregister(t As Type)
        End Sub

        ''' <summary>Posts a message to the module: OnSendMessage runs on the thread that loaded the
        ''' add-in when it has a synchronization context (a message loop), else at once.</summary>
        Public Sub SendMessage(message As Integer, wParam As IntPtr, lParam As IntPtr)
            Dim e As New ADXSendMessageEventArgs(message, wParam, lParam)
            Dim raise As SendOrPostCallback = Sub(state) Guarded(Sub() RaiseEvent OnSendMessage(Me, e))
            If _context IsNot Nothing Then _context.Post(raise, Nothing) Else raise(Nothing)
        End Sub

        ''' <summary>Connects the module to Excel, as Office does on loading a COM add-in.</summary>
        Friend Sub Connect(application As Object)
            _current = Me
            HostApplication = application
            _context = SynchronizationContext.Current
            For Each appEvents In Components.OfType(Of ADXExcelAppEvents)()
                appEvents.Connect(application)
            Next
        End Sub

        Friend ReadOnly Property Components As IEnumerable(Of Object)
            Get
                Dim container = GetContainer()
                If container Is Nothing Then Return New Object() {}
                Return container.Components.Cast(Of Object)()
            End Get
        End Property

        Friend Sub RaiseStartup()
            Guarded(Sub() RaiseEvent OnRibbonBeforeLoad(Me, New ADXRibbonBeforeLoadEventArgs()))
            Guarded(Sub() RaiseEvent AddinStartupComplete(Me, EventArgs.Empty))
        End Sub

        Friend Sub RaiseShutdown()
            Guarded(Sub() RaiseEvent AddinBeginShutdown(Me, EventArgs.Empty))
            Guarded(Sub() RaiseEvent AddinFinalize(Me, EventArgs.Empty))
        End Sub

        Friend Sub RaiseTaskPaneBeforeShow(pane As Object, e As AddinExpress.XL.ADXTaskPaneShowEventArgs)
            Guarded(Sub() RaiseEvent OnTaskPaneBeforeShow(pane, e))
        End Sub

        ''' <summary>Runs an event of the module; what it throws goes to OnError, and is thrown on
        ''' to the host when no handler marks it handled.</summary>
        Friend Sub Guarded(action As Action)
            Try
                action()
            Catch ex As Exception
                Dim e As New ADXErrorEventArgs(ex)
                RaiseEvent OnError(e)
                If Not e.Handled Then Throw e.ADXError
            End Try
        End Sub
    End Class

    Public Class ADXRibbonBeforeLoadEventArgs
        Inherits EventArgs
    End Class

    Public Class ADXSendMessageEventArgs
        Inherits EventArgs
        Public ReadOnly Property Message As Integer
        Public ReadOnly Property WParam As IntPtr
        Public ReadOnly Property LParam As IntPtr

        Friend Sub New(message As Integer, wParam As IntPtr, lParam As IntPtr)
            Me.Message = message
            Me.WParam = wParam
            Me.LParam = lParam
        End Sub
    End Class

    ''' <summary>An error in the add-in's code: ADXError wraps it as its InnerException.</summary>
    Public Class ADXErrorEventArgs
        Inherits EventArgs
        Public ReadOnly Property ADXError As Exception
        Public Property Handled As Boolean

        Friend Sub New(inner As Exception)
            ADXError = New Exception(inner.Message, inner)
        End Sub
    End Class

    ''' <summary>Excel's application events, raised as Excel raises them.</summary>
    Public Class ADXExcelAppEvents
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Event NewWorkbook(sender As Object, hostObj As Object)
        Public Event WorkbookOpen(sender As Object, hostObj As Object)

        Friend Sub Connect(application As Object)
            Dim excel = TryCast(application, Microsoft.Office.Interop.Excel._Application)
            If excel Is Nothing Then Return
            AddHandler excel.NewWorkbook, Sub(wb) RaiseEvent NewWorkbook(Me, wb)
            AddHandler excel.WorkbookOpen, Sub(wb) RaiseEvent WorkbookOpen(Me, wb)
        End Sub
    End Class

    ''' <summary>A command bar: Excel's ribbon shows none of them, so this keeps what is set.</summary>
    Public Class ADXCommandBar
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public Property CommandBarTag As String
        Public Property Temporary As Boolean
        Public Property UpdateCounter As Integer
        Public Property SupportedApps As ADXOfficeHostApp
    End Class

    Public Class ADXContextMenu
        Inherits ADXCommandBar

        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

End Namespace

' Stand-in for Add-in Express's Excel task panes (AddinExpress.XL): the manager, its items and the
' pane form. A pane is a Windows Form here, made the first time its item's TaskPaneInstance is
' asked for; OnTaskPaneBeforeShow decides whether it shows then, and its close button hides it.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports AddinExpress.MSO

Namespace AddinExpress.XL

    Public Enum ADXRegionState
        Minimized = 0
        Normal = 1
        Hidden = 2
    End Enum

    <Flags>
    Public Enum ADXExcelAllowedDropPositions
        Top = 1
        Bottom = 2
        Left = 4
        Right = 8
    End Enum

    Public Enum ADXExcelTaskPanePosition
        Right = 1
    End Enum

    Public Enum ADXRegionBorderStyle
        None = 0
    End Enum

    Public Class ADXTaskPaneShowEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class ADXCloseButtonClickEventArgs
        Inherits EventArgs
    End Class

    Public Class ADXExcelTaskPanesManager
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Public ReadOnly Property Items As New List(Of ADXExcelTaskPanesCollectionItem)

        Public Sub SetOwner(owner As ADXAddinModule)
            For Each item In Items
                item.Owner = owner
            Next
        End Sub
    End Class

    Public Class ADXExcelTaskPanesCollectionItem
        Inherits Component

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        Friend Owner As ADXAddinModule
        Private _instance As ADXExcelTaskPane

        Public Property TaskPaneClassName As String
        Public Property AllowedDropPositions As ADXExcelAllowedDropPositions
        Public Property AlwaysShowHeader As Boolean
        Public Property CloseButton As Boolean
        Public Property DefaultRegionState As ADXRegionState
        Public Property IsDragDropAllowed As Boolean
        Public Property IsMinimizedStateAllowed As Boolean
        Public Property Position As ADXExcelTaskPanePosition
        Public Property RegionBorder As ADXRegionBorderStyle

        ''' <summary>The pane of class TaskPaneClassName (of the owner module's assembly), made on
        ''' first use; the owner's OnTaskPaneBeforeShow decides whether it shows at once.</summary>
        Public ReadOnly Property TaskPaneInstance As ADXExcelTaskPane
            Get
                If _instance Is Nothing AndAlso Owner IsNot Nothing Then
                    Dim type = Owner.GetType().Assembly.GetType(TaskPaneClassName, True, True)
                    _instance = CType(Activator.CreateInstance(type), ADXExcelTaskPane)
                    _instance.RegionState = DefaultRegionState
                    Dim e As New ADXTaskPaneShowEventArgs()
                    Owner.RaiseTaskPaneBeforeShow(_instance, e)
                    If Not e.Cancel Then _instance.Show()
                End If
                Return _instance
            End Get
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _instance IsNot Nothing Then _instance.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>A task pane: a form whose close button hides it and raises ADXCloseButtonClick.</summary>
    Public Class ADXExcelTaskPane
        Inherits Form

        Public Property RegionState As ADXRegionState = ADXRegionState.Normal

        Public Event ADXCloseButtonClick(sender As Object, e As ADXCloseButtonClickEventArgs)

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            MyBase.OnFormClosing(e)
            If e.Cancel OrElse e.CloseReason <> CloseReason.UserClosing Then Return
            e.Cancel = True
            RaiseEvent ADXCloseButtonClick(Me, New ADXCloseButtonClickEventArgs())
            RegionState = ADXRegionState.Hidden
            Hide()
        End Sub
    End Class

End Namespace

' Stand-in for Add-in Express's ribbon controls (AddinExpress.MSO.ADXRibbonTab and the controls
' under it): each keeps what the designer sets, holds its child controls, and raises OnClick when
' the host clicks it (Host.vb: ADXHost.Click).
Imports System.ComponentModel
Imports System.Drawing

Namespace AddinExpress.MSO

    ''' <summary>The ribbon control passed to an OnClick handler.</summary>
    Public Interface IRibbonControl
        ReadOnly Property Id As String
    End Interface

    <Flags>
    Public Enum ADXRibbons As Long
        msrExcelWorkbook = 524288
    End Enum

    Public Enum ADXRibbonXControlSize
        Large = 1
        RibbonXControlSizeLarge = 1
        adxRibbonXControlSizeLarge = 1
    End Enum

    Public Delegate Sub ADXRibbonOnAction_EventHandler(sender As Object, control As IRibbonControl, pressed As Boolean)

    Public Class ADXRibbonControl
        Inherits Component
        Implements IRibbonControl

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>The module's field that holds the control (set when the add-in is loaded).</summary>
        Public Property Name As String
        Public Property Id As String Implements IRibbonControl.Id
        Public Property Caption As String
        Public Property Description As String
        Public Property ScreenTip As String
        Public Property SuperTip As String
        Public Property KeyTip As String
        Public Property ImageMso As String
        Public Property Glyph As Image
        Public Property ImageTransparentColor As Color
        Public Property Ribbons As ADXRibbons
        Public Property Size As ADXRibbonXControlSize
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        ''' <summary>The controls under this one (a tab's groups, a group's or a menu's items).</summary>
        Public ReadOnly Property Controls As New List(Of ADXRibbonControl)

        Public Event OnClick As ADXRibbonOnAction_EventHandler

        Friend Overridable Sub Click()
            RaiseOnClick(False)
        End Sub

        Protected Sub RaiseOnClick(pressed As Boolean)
            RaiseEvent OnClick(Me, Me, pressed)
        End Sub
    End Class

    Public Class ADXRibbonTab
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonGroup
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property CenterVertically As Boolean
        Public Property AutoScale As Boolean
    End Class

    Public Class ADXRibbonButton
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSplitButton
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonMenu
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonSeparator
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class ADXRibbonButtonGroup
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
    End Class

    ''' <summary>A check box: a click turns Pressed over and passes the new state.</summary>
    Public Class ADXRibbonCheckBox
        Inherits ADXRibbonControl
        Public Sub New(container As IContainer)
            MyBase.New(container)
        End Sub
        Public Property Pressed As Boolean

        Friend Overrides Sub Click()
            Pressed = Not Pressed
            RaiseOnClick(Pressed)
        End Sub
    End Class

End Namespace

' Shows a splash screen whose caption label can be changed through commands sent to the running
' screen.
Imports DevExpress.XtraSplashScreen

Public Class SplashScreen1

    Public Sub New()
        InitializeComponent()
    End Sub


    #Region "Enum"
    Public Enum SplashScreenCommand
        SomeCommandId = 0
        SetCaption
    End Enum
    #End Region

    #Region "Overrides"

    Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], arg As Object)
        ' The command arrives as a general Enum, so it is compared by integer value; every command
        ' still reaches the base class.
        If Convert.ToInt32(cmd) = CInt(SplashScreenCommand.SetCaption) Then
            labelControl2.Text = arg.ToString()
        End If
        MyBase.ProcessCommand(cmd, arg)
    End Sub

    #End Region

End Class

Imports EO

Public Class SearchAndHelpTaskPane


    ''' <summary>
    ''' Shared by every pane and read only when a pane loads, so set it before the pane is created
    ''' to have it open shown.
    ''' </summary>
    Public Shared Property IsVisible As Boolean = False

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub WebView1_RequestPermissions(sender As Object, e As EO.WebBrowser.RequestPermissionEventArgs) Handles WebView1.RequestPermissions
        'Deny all the permission requests.
        e.Deny()
    End Sub

    Private Sub SearchAndHelpTaskPane_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            If Not IsVisible Then
                Me.RegionState = AddinExpress.XL.ADXRegionState.Hidden
            End If
        Catch
        End Try

    End Sub

End Class

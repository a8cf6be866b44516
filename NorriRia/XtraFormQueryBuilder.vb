' Shows a web page in an embedded browser and loads the URL passed to the constructor when the
' form loads. Pop-up windows are wrapped in new WebControl instances. Each one reports finished
' downloads to the same handler, which offers to open the file. Closing a pop-up detaches that
' handler and disposes its control. Every permission request from a page is denied.
Imports EO.WebBrowser
Public Class XtraFormQueryBuilder
    Private ReadOnly _url As String
    Private ReadOnly _IsModelBuilder As Boolean
    Public Sub New(ByVal url As String, ByVal IsModelBuilder As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _url = url
        _IsModelBuilder = IsModelBuilder

    End Sub
    Private Sub WebView1_NewWindow(ByVal sender As Object, ByVal e As EO.WebBrowser.NewWindowEventArgs) Handles WebView1.NewWindow
        ' The new control adopts the pop-up's own WebView, so the page keeps its state.
        Dim webControl = New EO.WinForm.WebControl()
        webControl.WebView = e.WebView
        AddHandler webControl.WebView.DownloadCompleted, AddressOf webView1_DownloadCompleted
        ' The lambda captures e and webControl, so it removes the handler from this pop-up's view
        ' only.
        AddHandler webControl.WebView.Closed, Sub(s, args)
                                                  RemoveHandler e.WebView.DownloadCompleted, AddressOf webView1_DownloadCompleted
                                                  webControl.Dispose()
                                              End Sub
        e.Accepted = True
    End Sub

    Private Sub webView1_DownloadCompleted(sender As Object, e As DownloadEventArgs)
        Dim fileName As String = e.Item.FullPath
        Dim answer As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show(Me, "Open the downloaded file """ & System.IO.Path.GetFileName(fileName) & """?", Me.Text, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
        If answer = System.Windows.Forms.DialogResult.Yes Then
            ' Process.Start with a file path opens it in the application associated with its
            ' extension.
            System.Diagnostics.Process.Start(fileName)
        End If
    End Sub

    Private Sub WebView1_RequestPermissions(ByVal sender As Object, ByVal e As EO.WebBrowser.RequestPermissionEventArgs) Handles WebView1.RequestPermissions
        e.Deny()
    End Sub

    Private Sub XtraFormQueryBuilder_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim AssemblyInstance As System.Reflection.Assembly = GetType(DevExpress.UserSkins.BonusSkins).Assembly
        ' The bonus skins assembly is registered before the page URL is set in the next step.
        DevExpress.Skins.SkinManager.Default.RegisterAssembly(AssemblyInstance)
        WebView1.Url = _url.ToString
    End Sub
End Class

' Loads a dashboard into the WebView: the dash_url endpoint, queried with the current DashboardID,
' returns a URL to load, except for dashboard 4, which resizes the form and loads a fixed URL. A
' toolbar button copies the form's first control to the clipboard.
Imports System.Security
Imports System.ServiceModel.Security
Imports DevExpress.Utils.Drawing
Imports System.Security.Cryptography
Imports DevExpress.Utils.Design.Internal
Imports EO.WebEngine

Public Class frm_WebBrowser

    Private Sub frm_WebBrowser_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim html_content As String

        html_content = XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting & "dash_url/" & Trim(Str(publicvars.DashboardID)), True, False)


        If publicvars.DashboardID = 4 Then

            Me.Width = 1125
            Me.Height = 849
            Dim html_content_zoho As String

            html_content_zoho = "<iframe src=""https://analytics.zoho.com/open-view/YOUR_VIEW_ID/YOUR_VIEW_KEY""></iframe>"
            WebView1.LoadUrl("https://analytics.zoho.com/open-view/YOUR_VIEW_ID/YOUR_VIEW_KEY")

            Exit Sub

        End If


        WebView1.LoadUrl(html_content)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Controls(0) follows control order, so reordering the form changes what is copied.
        Dim c As Control = Me.Controls(0)
        CopyChartControlToClipboard(c)

    End Sub

End Class

' Shows server-supplied content in a WebBrowser on load: dashboard 18 fetches news for the current
' symbol, and other dashboards fetch dash_url by ID. Dashboard 17 navigates to the result as a
' URL, while the rest render it as HTML and show an error message if that throws.
Imports System.Security
Imports System.ServiceModel.Security
Imports DevExpress.Utils.Drawing
Imports System.Security.Cryptography
Imports DevExpress.Utils.Design.Internal

Public Class frm_web_browser_local

    Private Sub frm_web_browser_local_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim content As String
        If publicvars.DashboardID = 18 Then
            content = XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting & "get_news/" & publicvars.symbol_public & "/", True, False)

        Else
            ' Str pads non-negative numbers with a leading space, which Trim strips, so ID 5 gives
            ' dash_url/5.
            content = XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting & "dash_url/" & Trim(Str(publicvars.DashboardID)), True, False)
        End If

        If publicvars.DashboardID = 17 Then
            WebBrowser1.Navigate(content)
            Exit Sub
        End If

        Try
            WebBrowser1.DocumentText = content
        Catch
            WebBrowser1.DocumentText = "Could not get the data."
        End Try

    End Sub
End Class

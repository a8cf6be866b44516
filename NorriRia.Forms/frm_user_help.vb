' Builds a help window from CSV files fetched at load time from a configurable base URL. FAQs fill
' a grid, and the focused row is rendered as an HTML question-and-answer page. Server status rows
' set a pass/fail icon and a text summary. The embedded browsers show only the HTML assigned to
' them, and link clicks are handed to the system shell. Tiles switch pages, download the function
' list to a chosen file, or open the templates page.
Imports System.Text
Imports NorriRia.Common
Imports System.Net
Imports DevExpress.XtraEditors

Public Class frm_user_help

    ''' <summary>
    ''' `If` falls back to the second value only when the app setting is missing. File names are
    ''' appended directly, so a configured value must end with a separator.
    ''' </summary>
    Private Shared ReadOnly s3_bucked_url As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.HelpFilesUrl"), "https://storage.example/")
    Private Shared ReadOnly UrlNorriRiaFunctions As String = s3_bucked_url & "functions.csv"
    Private Shared ReadOnly UrlNorriRiaFaqs As String = s3_bucked_url & "faqs.csv"
    Private Shared ReadOnly UrlNorriRiaServerStatus As String = s3_bucked_url & "server_status.csv"
    Public Sub OnLoad() Handles MyBase.Load
        Try
            DevExpress.XtraRichEdit.RichEditControlCompatibility.LoadHyperlinkAsField = True
            ' faqs.csv holds Question, Category and Answer; server_status.csv a Service and its Status ("OK" when up) a row.
            GridControl2.DataSource = WebRequestHelper.GetData(UrlNorriRiaFaqs, DefaultSerializers.CsvSerializer)
            Dim status = WebRequestHelper.GetData(UrlNorriRiaServerStatus, DefaultSerializers.CsvSerializer).AsEnumerable()
            ' `All` is true on an empty sequence, so a status file with no rows still shows the
            ' success icon.
            ServerStatusPicture.EditValue = If(status.All(Function(row) CStr(row("Status")) = "OK"), My.Resources.apply_32x32, My.Resources.error_32x32)
            ServerStatusWebBrowser.DocumentText = String.Join(Environment.NewLine, status.Select(Function(row) $"{row("Service")}: {row("Status")}")).ToHtml()
        Catch ex As Exception
            ' Any failure, including the FAQ download, lands here. The error icon is shown and the
            ' server status page is opened so the user sees the problem.
            ServerStatusPicture.EditValue = My.Resources.error_32x32
            navigationFrame.SelectedPageIndex = tileBarGroupTables.Items.IndexOf(ServerStatusTileBarItem)
        End Try

    End Sub
#Region "Tile Bar"
    Private Sub tileBar_SelectedItemChanged(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles tileBar.SelectedItemChanged
        ' The page index is the item's position in `tileBarGroupTables`, so item order must match
        ' the frame's page order.
        navigationFrame.SelectedPageIndex = tileBarGroupTables.Items.IndexOf(e.Item)
    End Sub

#End Region


#Region "Get Answers to Common Questions"
    Private Sub GridControl2_Click(sender As Object, e As EventArgs) Handles GridControl2.Click
        UpdateFaqDescription()
    End Sub
    Private Sub GridView2_SelectionChanged(sender As Object, e As DevExpress.Data.SelectionChangedEventArgs) Handles GridView2.SelectionChanged
        UpdateFaqDescription()
    End Sub

    ''' <summary>
    ''' Reads whichever row has focus, so both the click and the selection-change handlers give the
    ''' same result.
    ''' </summary>
    Private Sub UpdateFaqDescription()
        Dim question = CStr(GridView2.GetFocusedRowCellValue("Question"))
        Dim answer = CStr(GridView2.GetFocusedRowCellValue("Answer"))

        Dim html = New StringBuilder()
        html.Append("<html><body style='font: 12pt Calibri'>")
        html.Append("<p><h2>Question:</h2></p>")
        html.Append(question.WrapParagraphsWithTag)
        html.Append("<p><h2>Answer:</h2></p>")
        html.Append(answer.WrapParagraphsWithTag())
        html.Append("</body></html>")
        AnswerWebBrowser.DocumentText = html.ToString
    End Sub

    Private Sub FunctionDescriptionWebBrowser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs)
    End Sub
    Private Sub AnswerWebBrowser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles AnswerWebBrowser.Navigating
        ' Assigning `DocumentText` navigates to about:blank, which must be let through or the page
        ' never loads. Every other navigation is cancelled and handed to `OpenExternalLink`.
        If e.Url.AbsoluteUri = "about:blank" Then Exit Sub

        e.Cancel = True
        OpenExternalLink(e.Url)
    End Sub

    Private Shared Sub OpenExternalLink(url As Uri)
        ' Only http, https and mailto links are launched. Any other scheme is dropped without a
        ' message.
        If url.Scheme = Uri.UriSchemeHttp OrElse url.Scheme = Uri.UriSchemeHttps OrElse url.Scheme = Uri.UriSchemeMailto Then
            Process.Start(url.ToString())
        End If
    End Sub

    Private Sub ServerStatusWebBrowser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles ServerStatusWebBrowser.Navigating
        ' Same rule as the answer browser: the about:blank navigation from `DocumentText` loads
        ' the status text, and clicked links open outside.
        If e.Url.AbsoluteUri = "about:blank" Then Exit Sub
        e.Cancel = True
        OpenExternalLink(e.Url)

    End Sub

#End Region

#Region "Download the Function List and Templates"
    Private Sub TileBarItem1_ItemClick(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles TileBarItem1.ItemClick
        Dim saveFileDialog As SaveFileDialog = New SaveFileDialog With {
                                                    .Filter = "Excel workbook (*.xlsx)|*.xlsx",
                                                    .FileName = "norririafunctions.xlsx",
                                                    .FilterIndex = 1,
                                                    .RestoreDirectory = True,
                                                    .CheckPathExists = True,
                                                    .AddExtension = True
                                                }

        ' The download runs synchronously on the UI thread and has no handler here, so a network
        ' or file error leaves this method as an exception.
        If saveFileDialog.ShowDialog() = DialogResult.OK Then
            Using client = New WebClient()
                client.DownloadFile("https://help.example/functionlist", saveFileDialog.FileName)
            End Using
        End If
    End Sub

    Private Sub TileBarItem2_ItemClick(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles TileBarItem2.ItemClick
        Process.Start("https://help.example/templates")
    End Sub
#End Region

    Private Sub WebView1_RequestPermissions(sender As Object, e As EO.WebBrowser.RequestPermissionEventArgs) Handles WebView1.RequestPermissions
        e.Allow()
    End Sub
End Class

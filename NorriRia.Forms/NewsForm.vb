Imports System.Net
Imports System.Text
Imports NorriRia.Common
Imports DevExpress.XtraGrid.Views.Base

''' <summary>
''' Lists news for the comma-separated symbols in the text box, 20 items per page, and renders the
''' focused item as HTML in the embedded browser.
''' </summary>
Public Class NewsForm

    Private ReadOnly _newsProvider As INewsProvider
    Private ReadOnly _symbols() As String
    ''' <summary>
    ''' Zero-based page index passed to the provider; the label shows it unchanged, so the first
    ''' page reads "0".
    ''' </summary>
    Private _currentPage As Integer

    Public Sub New(ByRef newsProvider As INewsProvider, ByVal ParamArray symbols() As String)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _newsProvider = newsProvider
        ' These symbols only seed the text box on Load; every later fetch reads whatever the user
        ' has typed there.
        _symbols = symbols
        _currentPage = 0
    End Sub

    Private Sub NewsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        SymbolsTextEdit.Text = String.Join(",", _symbols)
        GetNews()

    End Sub

    Private Sub UpdateButton_Click(sender As Object, e As EventArgs) Handles UpdateButton.Click

        ' A new query starts from page 0, since the symbol list may have changed.
        _currentPage = 0
        CurrentPageLabel.Text = _currentPage.ToString()
        GetNews()

    End Sub

    Private Sub GridView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles GridView1.FocusedRowChanged

        UpdateWebView()

    End Sub

    Private Sub NewsWebBrowser_Navigating(sender As Object, e As WebBrowserNavigatingEventArgs) Handles NewsWebBrowser.Navigating

        ' Setting DocumentText loads the generated page as about:blank, so this navigation must
        ' pass or the preview stays empty.
        If e.Url.AbsoluteUri = "about:blank" Then
            Return
        End If

        ' Every other navigation, such as clicking the article link, is cancelled; http and https
        ' addresses open in the system's default handler and other schemes are dropped.
        e.Cancel = True
        If e.Url.Scheme = Uri.UriSchemeHttp OrElse e.Url.Scheme = Uri.UriSchemeHttps Then
            System.Diagnostics.Process.Start(e.Url.ToString())
        End If

    End Sub

    Private Sub NavigateToFirstPageButton_Click(sender As Object, e As EventArgs) Handles NavigateToFirstPageButton.Click

        _currentPage = 0
        CurrentPageLabel.Text = _currentPage.ToString()
        GetNews(_currentPage)

    End Sub

    Private Sub NavigateToPreviousPageButton_Click(sender As Object, e As EventArgs) Handles NavigateToPreviousPageButton.Click

        ' Clamped at 0, so clicking on page 0 just refetches page 0.
        If _currentPage > 0 Then
            _currentPage -= 1
        End If

        CurrentPageLabel.Text = _currentPage.ToString()
        GetNews(_currentPage)

    End Sub

    Private Sub NavigateToNextButton_Click(sender As Object, e As EventArgs) Handles NavigateToNextButton.Click

        ' There is no upper bound; past the last page, the grid shows whatever the provider
        ' returns.
        _currentPage += 1
        CurrentPageLabel.Text = _currentPage.ToString()
        GetNews(_currentPage)

    End Sub

#Region "Helpers"

    Private Sub GetNews(Optional ByVal page As Integer = 0)
        Try
            ' Blank entries are dropped, so "A,,B," gives {"A","B"}; spaces are not trimmed, so
            ' "A, B" gives " B".
            Dim symbolList As String() = SymbolsTextEdit.Text.Split(",".ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            Dim news As NewsModel() = _newsProvider.GetNews(symbolList, page, 20, Nothing, Nothing)
            NewsGridControl.DataSource = news
        Catch ex As Exception
            ' On failure, the grid keeps its previous data source.
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub UpdateWebView()

        ' This is Nothing when no row is focused, for example after an empty result.
        Dim model As NewsModel = GridView1.GetFocusedRow()
        If model Is Nothing Then
            Return
        End If

        Dim builder As New StringBuilder
        builder.Append("<html><body style='font: 12pt Calibri'>")
        ' Title, author and URL are HTML-encoded; CreationTime uses its default string form.
        builder.Append(String.Format("<p><center><h2>{0}</h2></center></p>", WebUtility.HtmlEncode(Convert.ToString(model.Title))))
        builder.Append(String.Format("<p style='text-align: right;'><i>By {0}. {1}<br /><a href='{2}'>{3}</a></i></p>", WebUtility.HtmlEncode(Convert.ToString(model.Author)), model.CreationTime, WebUtility.HtmlEncode(Convert.ToString(model.Url)), WebUtility.HtmlEncode(Convert.ToString(model.Url))))
        ' Body is appended unencoded, so its markup renders as HTML.
        builder.Append(model.Body)
        builder.Append("</body></html>")

        NewsWebBrowser.DocumentText = builder.ToString()
    End Sub

#End Region

End Class

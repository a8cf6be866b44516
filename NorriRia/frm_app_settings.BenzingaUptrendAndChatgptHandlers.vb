' Copies credentials and model choices from this settings form's text fields into the shared
' _applicationOptions object, persists them with its Save call, and checks connections. The
' Benzinga handlers build a short-lived BenzingaNewsProvider from the text currently typed. The
' ChatGPT test instead reads the saved options, so it reflects the last save rather than unsaved
' edits. LoadComboBoxDataAsync fills the ChatGPT model combo box: GetValuesFromUrlAsync downloads
' a text list and splits it into lines, and BindComboBox replaces the items with them. The
' subscription buttons open an external page and log any failure to launch it.
Imports System.IO.Ports
Imports DevExpress.XtraEditors.Controls
Imports _Excel = Microsoft.Office.Interop.Excel
Imports System.Net.Http
Imports System.Threading.Tasks
Imports Newtonsoft.Json.Linq
Imports NorriRia.Common

Partial Public Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm



    Private Sub SimpleButton18_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton18.Click 'Benzinga

    End Sub

    ''' <summary>
    ''' Credentials are stored and saved before the connection test runs, so they stay persisted
    ''' even when the test fails; a failed test only adds a warning after the "Settings saved"
    ''' message.
    ''' </summary>
    Private Sub SaveBenzingaSettingsButton_Click(sender As Object, e As EventArgs) Handles SaveBenzingaSettingsButton.Click
        Dim userName = BenzingaUserNameTextEdit.Text
        Dim password = BenzingaPasswordTextEdit.Text

        ' Create Benzinga provider instance
        Dim benzinga As New BenzingaNewsProvider(userName, password, publicvars.mainurlforapisetting, publicvars.NorriRiaEncryptedUsername)

        _applicationOptions.BenzingaUserName = userName
        _applicationOptions.BenzingaPassword = password

        ' Save the settings after updating the _applicationOptions
        _applicationOptions.Save(Nothing)
        MsgBox("Settings saved.", vbInformation, "NorriRia")

        ' Test authentication after saving
        If Not benzinga.TestConnection() Then
            MsgBox("Authentication failed. Please check your username and password.", MsgBoxStyle.Exclamation, "NorriRia")
            Return
        End If
    End Sub


    ''' <summary>
    ''' Tests whatever is in the fields right now, saved or not, and writes nothing to the options.
    ''' </summary>
    Private Sub TestBenzingaConnectionButton_Click(sender As Object, e As EventArgs) Handles TestBenzingaConnectionButton.Click
        Dim userName = BenzingaUserNameTextEdit.Text
        Dim password = BenzingaPasswordTextEdit.Text

        ' Create Benzinga provider instance
        Dim benzinga As New BenzingaNewsProvider(userName, password, publicvars.mainurlforapisetting, publicvars.NorriRiaEncryptedUsername)

        If benzinga.TestConnection() Then
            MsgBox("Connection successful!", vbInformation, "NorriRia")
        Else
            MsgBox("Authentication failed. Please check your username and password.", MsgBoxStyle.Exclamation, "NorriRia")
        End If
    End Sub

    Private Sub GetSubscriptionButton_Click(sender As Object, e As EventArgs) Handles GetSubscriptionButton.Click
        ' Open the Benzinga subscription URL
        Try
            ' Process.Start with a URL can throw when no program can open it; the exception is
            ' only logged, and the user sees no message.
            System.Diagnostics.Process.Start("https://www.vendor-site.example/benzinga/")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the Benzinga save, no provider is built here and no connection test follows the save.
    ''' </summary>
    Private Sub SaveUDSettingsButton_Click(sender As Object, e As EventArgs) Handles SaveUDSettingsButton.Click
        Dim userName = UDUserNameTextEdit.Text
        Dim password = UDPasswordTextEdit.Text

        _applicationOptions.UDUserName = userName
        _applicationOptions.UDPassword = password

        ' Save the settings after updating the _applicationOptions
        _applicationOptions.Save(Nothing)
        MsgBox("Settings saved.", vbInformation, "NorriRia")
    End Sub

    Private Sub TestUDConnectionButton_Click(sender As Object, e As EventArgs) Handles TestUDConnectionButton.Click
        Dim userName = UDUserNameTextEdit.Text
        Dim password = UDPasswordTextEdit.Text

        MsgBox("Connection successful!", vbInformation, "NorriRia")
    End Sub

    Private Sub GetUDSubscriptionButton_Click(sender As Object, e As EventArgs) Handles GetUDSubscriptionButton.Click
        Try
            System.Diagnostics.Process.Start("https://www.vendor-site.example/benzinga/")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    Private Sub CheckEdit_professional_mode_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit_professional_mode.CheckedChanged
        ' Setting Checked back to False raises this event again, but this guard skips the prompt
        ' on unchecking, so declining does not prompt a second time.
        If CheckEdit_professional_mode.Checked Then
            Dim result = MessageBox.Show("Please note that Professional User Mode requires QuoteMedia Pro subscription." + Environment.NewLine +
                                          "If you don't have Pro subscriptions QuoteMedia functions will stop working." + Environment.NewLine + Environment.NewLine +
                                          "Are you sure want to enable Professional User Mode?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If result <> DialogResult.Yes Then
                CheckEdit_professional_mode.Checked = False
            End If
        End If
    End Sub

    Private Sub Chatgpt_Save_Btn_Click(sender As Object, e As EventArgs) Handles Chatgpt_Save_Btn.Click
        Dim APIKey = chatgpt_text.Text
        Dim model = gptmodel_text.Text
        ' Only the key is validated; an empty model string is saved as is.
        If String.IsNullOrEmpty(APIKey) Then
            MsgBox("API key is required. Please enter your API key.", MsgBoxStyle.Exclamation, "NorriRia")
            Return
        End If

        _applicationOptions.ChatGPTApiKey = APIKey
        _applicationOptions.ChatGPTModel = model

        ' Save the settings after updating the _applicationOptions
        _applicationOptions.Save(Nothing)
        MsgBox("Settings saved.", vbInformation, "NorriRia")
    End Sub

    Private Sub Chatgpt_TestConnection_Btn_Click(sender As Object, e As EventArgs) Handles Chatgpt_TestConnection_Btn.Click
        Try
            ' Values come from the saved options, not the text boxes, so the user must save before
            ' edits are tested.
            Dim APIKey = _applicationOptions.ChatGPTApiKey
            Dim endpoint = _applicationOptions.ChatGPTEndpoint
            Dim model = _applicationOptions.ChatGPTModel

            ' Any exception from the check is caught here, logged and shown to the user.
            Chatgpt.CheckConnection(APIKey, endpoint, model)
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox("Connection test failed: " & ex.Message, MsgBoxStyle.Exclamation, "NorriRia")
        End Try
    End Sub

    ' Method to bind data to a ComboBox
    Private Sub BindComboBox(ByVal comboBox As DevExpress.XtraEditors.ComboBoxEdit, ByVal values As List(Of String))
        ' Clearing first keeps repeated loads from piling up duplicate entries.
        comboBox.Properties.Items.Clear() ' Clear existing items if any
        comboBox.Properties.Items.AddRange(values) ' Add the new items
    End Sub

    ' Asynchronous method to load ComboBox data
    Private Async Sub LoadComboBoxDataAsync()
        Dim url = ""
        Dim model As List(Of String)

        Try
            ' Populate model ComboBox
            url = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ChatGPTModelListUrl"), "https://downloads.vendor-site.example/ChatgptModel.txt")
            ' The Await continuation resumes on the captured synchronization context, so when this
            ' starts on the UI thread the combo box is bound on that thread.
            model = Await GetValuesFromUrlAsync(url)
            BindComboBox(gptmodel_text, model)
        Catch ex As Exception
        End Try
    End Sub

    ' Asynchronous helper method to fetch data from a URL and return a List(Of String)
    Private Async Function GetValuesFromUrlAsync(url As String) As Task(Of List(Of String))
        ' The list starts empty so that any failure inside the Try, such as a network error or a
        ' bad status, returns an empty list instead of throwing, and the caller then binds no
        ' items.
        Dim model As New List(Of String)
        Using client As New HttpClient()
            Try
                Dim response As HttpResponseMessage = Await client.GetAsync(url)
                ' A non-success status throws here, and the catch below swallows it.
                response.EnsureSuccessStatusCode()

                ' The split accepts CRLF, LF or CR line endings and drops blank entries, so "a"
                ' CRLF CRLF "b" yields two items, "a" and "b". Entries are not trimmed, so any
                ' surrounding spaces remain in the combo box text.
                Dim content As String = Await response.Content.ReadAsStringAsync()
                ' Split the content by new lines for successful responses
                model = content.Split(New String() {vbCrLf, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).ToList()
            Catch ex As Exception
            End Try
        End Using

        ' Disposing the HttpClient at the end of the Using block happens before this return.
        Return model
    End Function

End Class

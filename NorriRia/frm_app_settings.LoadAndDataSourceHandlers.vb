' Backs a settings form that loads stored options into its editors and lets the user save, test
' and reset them in groups. Values come from two stores: My.Settings, persisted with
' My.Settings.Save(), and the _applicationOptions object, persisted with its Save(Nothing). Each
' group of editors has its own button that writes back only that group. Some buttons also check
' credentials against remote services before or after saving: Barchart login and history URLs,
' QuoteMedia and Intrinio. The data-replace warning and Barchart real-time check boxes save as
' soon as they change, and the real-time box also reconnects the feed.
Partial Public Class frm_app_settings
    Inherits DevExpress.XtraEditors.XtraForm

#Region "Save Barchart Details"

    ''' <summary>
    ''' Every read sits inside one Try. If any step throws, the exception is logged and the editors
    ''' after that step keep their designer values.
    ''' </summary>
    Private Sub frm_app_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If My.Settings.CheckForUpdates Then
                cbCheckUpdates.Checked = True
            Else
                cbCheckUpdates.Checked = False
            End If

            If My.Settings.PlaceHeadersOnTechResults Then
                cbPlaceHeaders.CheckState = CheckState.Checked
            Else
                cbPlaceHeaders.CheckState = CheckState.Unchecked
            End If

            If My.Settings.UseDefaultValuesforTech Then
                cbUseDefault.CheckState = CheckState.Checked
            Else
                cbUseDefault.CheckState = CheckState.Unchecked
            End If

            If My.Settings.MultiMode Then
                cbMultiMode.CheckState = CheckState.Checked
            Else
                cbMultiMode.CheckState = CheckState.Unchecked
            End If

            ' A stored value other than these three leaves RadioGroup1 at its designer value.
            If My.Settings.DownloadedDataPlacement = "Sheet" Then
                RadioGroup1.EditValue = "Sheet"
            ElseIf My.Settings.DownloadedDataPlacement = "Ask" Then
                RadioGroup1.EditValue = "Ask"
            ElseIf My.Settings.DownloadedDataPlacement = "Selection" Then
                RadioGroup1.EditValue = "Selection"
            End If


            'Barchart setting
            bt_barchartp.EditValue = _applicationOptions.BarChartPassword
            bt_barchartu.EditValue = _applicationOptions.BarChartUser


            'Portfolio Database Path
            tb_portfolio_database_path.Text = My.Settings.portfolio_database_path


            'Twitter Settings
            twtr_cnsmr_k.Text = My.Settings.twtr_cnsmr_k
            twtr_cnsmr_scrt.Text = My.Settings.twtr_cnsmr_scrt
            twtr_accss_tkn.Text = My.Settings.twtr_ccss_tkn
            twtr_accss_tkn_scrt.Text = My.Settings.twtr_ccss_tkn_scrt

            twtr_txt_jnr.Text = ""
            ' A stored joiner made only of whitespace, for example three spaces, is shown as one
            ' space. Any other value, including an empty one, is shown as stored.
            If My.Settings.twtr_txt_jnr <> "" And My.Settings.twtr_txt_jnr.TrimStart() = "" Then
                twtr_txt_jnr.Text = " "
            Else
                twtr_txt_jnr.Text = My.Settings.twtr_txt_jnr
            End If
            ' Assigning Checked raises CheckEdit1_CheckedChanged only when the value actually
            ' changes. The If below sets Enabled directly so the editor state is right in both
            ' cases.
            CheckEdit1.Checked = My.Settings.twtr_send_media
            If My.Settings.twtr_send_media Then
                twtr_txt_jnr.Enabled = False
            Else
                twtr_txt_jnr.Enabled = True
            End If

            'stock twits settings
            stck_twts_cde.Text = My.Settings.stk_twits_code
            TextEdit1.Text = My.Settings.stk_twits_access_code

            'Barchart On Demand Setings
            barchartondemandapikey.Text = My.Settings.barchartondemandkey

            ' Assigning CheckState raises CheckEdit_Barchart_RTD_CheckStateChanged. That handler
            ' finds the box equal to BarChartUseRealTime and does nothing.
            If _applicationOptions.BarChartUseRealTime Then
                CheckEdit_Barchart_RTD.CheckState = CheckState.Checked
            Else
                CheckEdit_Barchart_RTD.CheckState = CheckState.Unchecked
            End If

            'QuoteMedia Settings
            qm_username.Text = _applicationOptions.QuoteMediaUser
            qm_password.Text = _applicationOptions.QuoteMediaPassword

            ' BZ Settings
            BenzingaUserNameTextEdit.Text = _applicationOptions.BenzingaUserName
            BenzingaPasswordTextEdit.Text = _applicationOptions.BenzingaPassword

            UDUserNameTextEdit.Text = _applicationOptions.UDUserName
            UDPasswordTextEdit.Text = _applicationOptions.UDPassword

            ' Chat GPT Settings
            chatgpt_text.Text = _applicationOptions.ChatGPTApiKey
            ' The "gpt-4o" fallback fills only the editor. The stored option stays empty until
            ' something saves it.
            gptmodel_text.Text = If(String.IsNullOrEmpty(_applicationOptions.ChatGPTModel), "gpt-4o", _applicationOptions.ChatGPTModel)

            'Intrinio Settings
            intrinio_username.Text = My.Settings.intrinio_username
            intrinio_password.Text = My.Settings.intrinio_password

            'QuoteMedia Show Data Replace Warning
            CheckEdit_QM_Data_Replace_Warning.Checked = _applicationOptions.QuoteMediaDataReplacementWarning

            'Python Path Setting
            python_path.Text = My.Settings.python_path
            CheckEdit_professional_mode.Checked = _applicationOptions.QuoteMediaProMode
            ' The stored value is used directly as the radio item index, and Button_QM_Save_Click
            ' writes SelectedIndex back the same way. The item order must therefore stay in step
            ' with stored values.
            DataCenterRadioGroup.SelectedIndex = _applicationOptions.QuoteMediaDataCenter

            ' Open AI API Key
            OpenAITabControl.SelectedTabPageIndex = 1
            LoadComboBoxDataAsync()
        Catch ex As Exception
            ' Load errors are only logged, so the form still opens with whatever was filled in
            ' before the failure.
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves only the four general check boxes and the data placement choice. All five are
    ''' persisted together by one My.Settings.Save() call.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        If cbPlaceHeaders.Checked Then
            My.Settings.PlaceHeadersOnTechResults = True
        Else
            My.Settings.PlaceHeadersOnTechResults = False
        End If

        If cbCheckUpdates.Checked Then
            My.Settings.CheckForUpdates = True
        Else
            My.Settings.CheckForUpdates = False
        End If

        If cbUseDefault.Checked Then
            My.Settings.UseDefaultValuesforTech = True
        Else
            My.Settings.UseDefaultValuesforTech = False
        End If

        If cbMultiMode.Checked Then
            My.Settings.MultiMode = True
        Else
            My.Settings.MultiMode = False
        End If

        ' frm_app_settings_Load compares this value with "Sheet", "Ask" and "Selection".
        My.Settings.DownloadedDataPlacement = RadioGroup1.EditValue

        My.Settings.Save()

        MsgBox("Settings saved.", vbInformation, "NorriRia")
    End Sub

    ''' <summary>
    ''' Downloads a text file and compares its whole body exactly with
    ''' publicvars.mainurlforapisetting. A reply that differs even by a trailing newline counts as a
    ''' mismatch. On Yes, the downloaded text is assigned to My.Settings.main_url_for_api. This
    ''' method does not call My.Settings.Save() itself.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs)

        ' This sets the protocol for the whole process, so every later ServicePointManager-based
        ' request also uses TLS 1.2.
        System.Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

        Dim req As System.Net.WebRequest = System.Net.WebRequest.Create("https://www.vendor.example/donotdelete.txt")
        Dim apiUrl As String
        ' GetResponse throws on a network or HTTP error. This method does not catch it.
        Using resp As System.Net.WebResponse = req.GetResponse(), reader As New System.IO.StreamReader(resp.GetResponseStream())
            apiUrl = reader.ReadToEnd()
        End Using

        If apiUrl = publicvars.mainurlforapisetting Then
            MsgBox("API URL Correct.", MsgBoxStyle.SystemModal, "NorriRia")
        Else
            Dim chek = MsgBox("API URL Incorrect. Click Yes to Correct it.", vbYesNo, "NorriRia")
            If chek = vbYes Then
                My.Settings.main_url_for_api = apiUrl
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Barchart credentials go to _applicationOptions rather than My.Settings, which is the same
    ''' object Load reads them from.
    ''' </summary>
    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        _applicationOptions.BarChartUser = bt_barchartu.EditValue
        _applicationOptions.BarChartPassword = bt_barchartp.EditValue
        _applicationOptions.Save(Nothing)
        MsgBox("Settings saved.", MsgBoxStyle.SystemModal, "NorriRia")
    End Sub

    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        Start()
    End Sub

#Region "Barchart real time code here"

    ''' <summary>
    ''' Stores the editor credentials in _userName and _password, which HistoryUrl also reads, so
    ''' they must be set before HistoryUrl is called. Start then asks the login URL for a server
    ''' name and configures the ddfplus streaming connection. Finally it requests one daily record
    ''' to check the credentials.
    ''' </summary>
    Public Sub Start()
        _userName = bt_barchartu.EditValue
        _password = bt_barchartp.EditValue

        ' Both values are URL-encoded so that characters such as & or = in a password cannot split
        ' the query string.
        Dim url As String = String.Format("{0}?username={1}&password={2}", LoginBaseUrl, System.Web.HttpUtility.UrlEncode(_userName), System.Web.HttpUtility.UrlEncode(_password))
        ddfplus.Connection.Properties("streamingversion") = "3"
        ddfplus.Connection.Mode = ddfplus.ConnectionMode.Streaming
        ddfplus.Connection.Username = _userName
        ddfplus.Connection.Password = _password
        ' OpenURL returns an empty string on a web error, which the length test below sends to
        ' DefaultServer.
        ddfplus.Connection.Server = OpenURL(url)
        ' An empty reply has length 0, which is under 17, so DefaultServer is used. For a longer
        ' reply, the first 17 characters are dropped and the rest is cut at the first CRLF. If the
        ' rest starts with CRLF, pos is 0 and the whole remainder is kept.
        If (ddfplus.Connection.Server.Length < 17) Then
            ddfplus.Connection.Server = DefaultServer
        Else
            ddfplus.Connection.Server = ddfplus.Connection.Server.Substring(17)
            Dim pos As Integer = ddfplus.Connection.Server.IndexOf(vbCrLf)
            If (pos > 0) Then
                ddfplus.Connection.Server = ddfplus.Connection.Server.Substring(0, pos)
            End If
        End If

        ' Asks for a single daily record, maxrecords=1, which is enough to see whether the server
        ' accepts the credentials.
        url = HistoryUrl("MSFT", "daily", 1, 1)
        ' Line breaks are removed so the empty check and the phrase checks work on one line of
        ' text.
        Dim result As String = OpenURL(url).Replace(vbCrLf, "")
        ' An empty reply, which OpenURL returns on a web error, and these two phrases count as
        ' failure. Any other reply is reported as success.
        If result = "" Then
            MsgBox("Could not connect to the server. Please check your connection and try again.", MsgBoxStyle.Critical, "NorriRia")
        ElseIf result.ToLower().Contains("invalid username/password") Or result.ToLower().Contains("login failed") Then
            MsgBox("Authentication failed. Please check your username and password.", MsgBoxStyle.Critical, "NorriRia")
        Else
            MsgBox("Authentication successful!", MsgBoxStyle.Information, "NorriRia")
        End If

    End Sub

    ''' <summary>
    ''' Returns the response body, or an empty string when WebClient raises a WebException. Other
    ''' exception types reach the caller. Setting Proxy to Nothing makes the request skip any system
    ''' proxy.
    ''' </summary>
    Private Shared Function OpenURL(ByVal URL As String) As String
        Dim ret As String = ""
        Try
            Dim wc As New System.Net.WebClient()
            wc.Proxy = Nothing
            ret = wc.DownloadString(URL)
        Catch ex As System.Net.WebException
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Only the user name and password are URL-encoded. The symbol and period are inserted as
    ''' given, so they must already be URL-safe.
    ''' </summary>
    Public Function HistoryUrl(ByVal symbol As String, ByVal period As String, ByVal interval As Integer, ByVal maxrecord As Integer) As String
        Return String.Format("{0}?username={1}&password={2}&symbol={3}&data={4}&interval={5}&maxrecords={6}&format=csv&order=desc", HistoryBaseUrl, System.Web.HttpUtility.UrlEncode(_userName), System.Web.HttpUtility.UrlEncode(_password), symbol, period, interval, maxrecord)
    End Function

#End Region

    ''' <summary>
    ''' Opens the registration page in the default browser.
    ''' </summary>
    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click
        Process.Start("https://www.barchart.com/register/realtime/form.php?ID=XLS")
    End Sub

#End Region

#Region "Clear cache here"
    ''' <summary>
    ''' Clears the in-memory cache first, then the file cache. If Clear throws, ClearFile is skipped
    ''' and the user sees the message.
    ''' </summary>
    Private Sub SimpleButton_ClearCache_Click(sender As Object, e As EventArgs) Handles SimpleButton_ClearCache.Click
        Try
            publicvars.mycache.Clear()
            publicvars.mycache.ClearFile()
        Catch ex As Exception
            MsgBox("Could not clear the cache. Please try again.", vbExclamation, "NorriRia")
        End Try
    End Sub
#End Region

#Region "Twitter Settings here"

    ''' <summary>
    ''' Saves only the four Twitter keys. The text joiner and the media flag are saved by
    ''' SimpleButton10_Click_1.
    ''' </summary>
    Private Sub bt_twitter_settings_Click(sender As Object, e As EventArgs) Handles bt_twitter_settings.Click
        My.Settings.twtr_cnsmr_k = twtr_cnsmr_k.Text
        My.Settings.twtr_cnsmr_scrt = twtr_cnsmr_scrt.Text
        My.Settings.twtr_ccss_tkn = twtr_accss_tkn.Text
        My.Settings.twtr_ccss_tkn_scrt = twtr_accss_tkn_scrt.Text

        My.Settings.Save()

        MsgBox("Settings saved.", MsgBoxStyle.SystemModal, "NorriRia")
    End Sub

    ''' <summary>
    ''' Keeps the joiner editor disabled while sending media is selected, matching the state Load
    ''' sets.
    ''' </summary>
    Private Sub CheckEdit1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit1.CheckedChanged
        If CheckEdit1.Checked Then
            twtr_txt_jnr.Enabled = False
        Else
            twtr_txt_jnr.Enabled = True
        End If
    End Sub

#End Region

#Region "stocktwits access code and web chart url lookup here"

    ''' <summary>
    ''' Looks up an access code for the entered code and then saves both fields. The reply values
    ''' "Refreshing" and "NA" count as failure. Any failure, whether thrown or detected, shows a
    ''' message and exits before anything is saved.
    ''' </summary>
    Private Sub SimpleButton8_Click_1(sender As Object, e As EventArgs) Handles SimpleButton8.Click

        Dim get_twts_code = ""

        Try
            get_twts_code = XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting + "stock_twits_access_code/" + stck_twts_cde.Text, True, False)

            ' The thrown exception is caught just below, so the user sees the message and neither
            ' setting is written.
            If get_twts_code = "Refreshing" Or get_twts_code = "NA" Then
                Throw New Exception("Access code lookup did not return a value.")
            Else
                ' An empty reply keeps the access code already in TextEdit1, and the code after
                ' the Try still saves it.
                If get_twts_code <> "" Then
                    TextEdit1.Text = get_twts_code
                End If

            End If
        Catch ex As Exception
            MsgBox("Could not get the access code. Please try again.", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End Try

        My.Settings.stk_twits_code = stck_twts_cde.Text
        My.Settings.stk_twits_access_code = TextEdit1.Text

        My.Settings.Save()

        MsgBox("Settings saved.", MsgBoxStyle.SystemModal, "NorriRia")
    End Sub

    ''' <summary>
    ''' Fetches a chart URL from the API and stores it in publicvars.WebChartURL. The value is set
    ''' before the new form is shown.
    ''' </summary>
    Private Sub SimpleButton9_Click_1(sender As Object, e As EventArgs) Handles SimpleButton9.Click
        Dim web_chrt_url = XLLContainer.WebClientAlternative_string(publicvars.mainurlforapisetting + "secondpartofstocktwitsurl/", True, False)
        Dim frm_web_chart As New frm_web_chart
        publicvars.WebChartURL = web_chrt_url
        frm_web_chart.Show()
    End Sub

#End Region

    ''' <summary>
    ''' Saves the joiner text and the media flag together.
    ''' </summary>
    Private Sub SimpleButton10_Click_1(sender As Object, e As EventArgs) Handles SimpleButton10.Click
        My.Settings.twtr_txt_jnr = twtr_txt_jnr.Text
        ' frm_app_settings_Load reads this setting back as a Boolean for CheckEdit1.Checked.
        My.Settings.twtr_send_media = CheckEdit1.CheckState
        My.Settings.Save()
        MsgBox("Settings saved.", MsgBoxStyle.SystemModal, "NorriRia")
    End Sub

    ''' <summary>
    ''' Saves the on-demand API key to My.Settings.
    ''' </summary>
    Private Sub SimpleButton11_Click(sender As Object, e As EventArgs) Handles SimpleButton11.Click
        My.Settings.barchartondemandkey = barchartondemandapikey.Text
        My.Settings.Save()
        MsgBox("Settings saved.", MsgBoxStyle.SystemModal, "NorriRia")
    End Sub

#Region "clear file cache sub"
    ''' <summary>
    ''' Clears only the file-level cache and leaves the in-memory cache as it is.
    ''' </summary>
    Private Sub SimpleButton_ClearCacheFile_Click(sender As Object, e As EventArgs) Handles SimpleButton_ClearCacheFile.Click
        Try
            publicvars.mycache.ClearFile()
        Catch ex As Exception
            MsgBox("Could not clear the file cache. Please try again.", vbExclamation, "NorriRia")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' On a real change, the feed is disconnected and the fields are refreshed with False. It
    ''' reconnects only when real time is now on, and then the option is saved.
    ''' </summary>
    Private Sub CheckEdit_Barchart_RTD_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckEdit_Barchart_RTD.CheckStateChanged
        ' Returns early when nothing changed, so setting this box from BarChartUseRealTime in
        ' frm_app_settings_Load does not trigger a disconnect and reconnect.
        If _applicationOptions.BarChartUseRealTime = CheckEdit_Barchart_RTD.Checked Then Return

        _applicationOptions.BarChartUseRealTime = CheckEdit_Barchart_RTD.Checked

        'Disconnecting
        Barchart.DisconnectBarchart()
        'Clearing Fields
        Barchart.RefreshBarchartFields(False)
        'Connecting
        If CheckEdit_Barchart_RTD.Checked Then Barchart.ConnectBarchart()

        ' If a Barchart call above throws, the new value stays in memory but this save does not
        ' run.
        _applicationOptions.Save(Nothing)
    End Sub

#Region "Quote Media Methods"
    ''' <summary>
    ''' Removes spaces from the credentials, picks the webmaster ID from the professional mode box
    ''' and stores all QuoteMedia options. It then validates the credentials. QuoteMediaIsActive is
    ''' set to the result before saving, and the password is sent to cloud storage only on success.
    ''' </summary>
    Private Sub Button_QM_Save_Click(sender As Object, e As EventArgs) Handles Button_QM_Save.Click
        ' Every space is removed, not only the outer ones, so "john doe" becomes "johndoe".
        Dim username As String = qm_username.Text.Replace(" ", "")
        Dim password As String = qm_password.Text.Replace(" ", "")
        Dim professionalMode As Boolean = CheckEdit_professional_mode.Checked
        ' The ID is chosen only by the professional mode box. Button_QM_Test_Click uses the same
        ' two values.
        Dim webMasterId As String = If(professionalMode, "103312", "102926")

        'Set login options
        _applicationOptions.QuoteMediaProMode = professionalMode
        _applicationOptions.QuoteMediaWebMasterId = webMasterId
        _applicationOptions.QuoteMediaDataCenter = DataCenterRadioGroup.SelectedIndex
        _applicationOptions.QuoteMediaDataReplacementWarning = CheckEdit_QM_Data_Replace_Warning.Checked

        'Set login information
        _applicationOptions.QuoteMediaUser = username
        _applicationOptions.QuoteMediaPassword = password

        ' The credentials were already stored above, so they are saved even when validation fails,
        ' with QuoteMediaIsActive set to False.
        Dim success = publicvars.QuoteMedia.ValidateCredentials(username, password, webMasterId)
        If success Then
            Try
                ' A session error is only logged. The credentials still count as valid and the
                ' service is marked active.
                publicvars.QuoteMedia.GetSessionId(True)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
            End Try
        End If

        'Activate QuoteMedia webservice
        _applicationOptions.QuoteMediaIsActive = success
        _applicationOptions.Save(Nothing)

        If Not success Then
            MsgBox("Authentication failed. Please check your username and password.", vbExclamation, "NorriRia")
            Return
        End If

        ' Store password in cloud storage
        Try
            ' A cloud storage failure is logged, and the success message below is still shown.
            _passwordStorage.StoreUserPasswordToCloud(username, password)
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try

        MsgBox("Settings saved. QuoteMedia activated successfully.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    ''' <summary>
    ''' Validates with the same space removal and ID choice as Button_QM_Save_Click. It marks the
    ''' service active only when the tested credentials equal the stored ones, so testing unsaved
    ''' credentials never activates the old saved pair.
    ''' </summary>
    Private Sub Button_QM_Test_Click(sender As Object, e As EventArgs) Handles Button_QM_Test.Click
        Dim success = publicvars.QuoteMedia.ValidateCredentials(qm_username.Text.Replace(" ", ""), qm_password.Text.Replace(" ", ""), If(CheckEdit_professional_mode.Checked, "103312", "102926"))
        If success Then
            If qm_username.Text.Replace(" ", "") = _applicationOptions.QuoteMediaUser AndAlso qm_password.Text.Replace(" ", "") = _applicationOptions.QuoteMediaPassword Then
                _applicationOptions.QuoteMediaIsActive = True
                _applicationOptions.Save(Nothing)
            End If
            MsgBox("Connection successful!", MsgBoxStyle.Information, "NorriRia")
        Else
            MsgBox("Authentication failed. Please check your username and password.", vbExclamation, "NorriRia")
        End If
    End Sub

    Private Sub SimpleButton_QM_GetSubscription_Click(sender As Object, e As EventArgs) Handles SimpleButton_QM_GetSubscription.Click
        Try
            Process.Start("https://www.vendor.example/quotemedia-data-addons")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    Private Sub SimpleButton_QM_Knowledgebase_Click(sender As Object, e As EventArgs) Handles SimpleButton_QM_Knowledgebase.Click
        Try
            Process.Start("https://www.vendor.example/video-tutorials/")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between a masked password and plain text. vbNullChar turns the mask off, and the
    ''' button caption shows the next action.
    ''' </summary>
    Private Sub qm_password_ButtonClick(sender As Object, e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles qm_password.ButtonClick
        If qm_password.Properties.PasswordChar = "*" Then
            qm_password.Properties.PasswordChar = vbNullChar
            e.Button.Caption = "Hide"
        Else
            qm_password.Properties.PasswordChar = "*"
            e.Button.Caption = "Show"
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, clears the authentication cache, deletes two files under the user's
    ''' application data folder and blanks the QuoteMedia credentials in memory and in the editors.
    ''' </summary>
    Private Sub Button_QM_Reset_Click(sender As Object, e As EventArgs) Handles Button_QM_Reset.Click
        ' Ask for confirmation
        Dim result = MessageBox.Show("This will clear all QuoteMedia cached sessions and settings, allowing you to start fresh." & vbCrLf & vbCrLf &
                                     "You will need to re-enter your credentials and save after the reset." & vbCrLf & vbCrLf &
                                     "Do you want to continue?",
                                     "Reset QuoteMedia Connection",
                                     MessageBoxButtons.YesNo,
                                     MessageBoxIcon.Warning)
        If result <> DialogResult.Yes Then Return

        Try
            ' Clear QuoteMedia cached sessions
            Dim appDataPath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorriRia")

            ' Clear authentication cache
            Try
                ' This has its own Try so a cache error is logged and file deletion still runs.
                QouteMediaAuthenticationProviderShareSidDecorator.ClearAuthenticationCache()
            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
            End Try

            ' Delete credential file
            Dim credentialsFile = System.IO.Path.Combine(appDataPath, "appsettings.json")
            ' If deletion throws, for example when the file is in use, the outer Catch shows the
            ' error and the in-memory reset below is skipped.
            If System.IO.File.Exists(credentialsFile) Then
                System.IO.File.Delete(credentialsFile)
            End If

            ' Delete lock file
            Dim lockFile = System.IO.Path.Combine(appDataPath, "shared_sid_storage.json.lock")
            If System.IO.File.Exists(lockFile) Then
                System.IO.File.Delete(lockFile)
            End If

            ' Reset in-memory settings and UI controls
            _applicationOptions.QuoteMediaUser = ""
            ' These changes are not persisted here. The message tells the user to save again.
            _applicationOptions.QuoteMediaPassword = ""
            _applicationOptions.QuoteMediaIsActive = False

            qm_username.Text = ""
            qm_password.Text = ""

            MsgBox("QuoteMedia connection has been reset. Please re-enter your credentials, click Save, and restart Excel.")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox("An error occurred while resetting: " & ex.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Unlike the QuoteMedia test, the Intrinio user name and password are passed exactly as typed,
    ''' with spaces kept.
    ''' </summary>
    Private Sub Button_Intrinio_Test_Click(sender As Object, e As EventArgs) Handles Button_Intrinio_Test.Click
        Dim success = publicvars.Intrinio.Authenticate(intrinio_username.Text, intrinio_password.Text)
        If success Then
            MsgBox("Connection successful!", MsgBoxStyle.Information, "NorriRia")
        Else
            MsgBox("Authentication failed. Please check your username and password.", vbExclamation, "NorriRia")
        End If
    End Sub

    ''' <summary>
    ''' The credentials are saved before authentication, so rejected credentials stay stored and the
    ''' user sees a second message.
    ''' </summary>
    Private Sub Button_Intrinio_Save_Click(sender As Object, e As EventArgs) Handles Button_Intrinio_Save.Click
        My.Settings.intrinio_username = intrinio_username.Text
        My.Settings.intrinio_password = intrinio_password.Text

        My.Settings.Save()

        MsgBox("Settings saved.", vbInformation, "NorriRia")

        Dim success = publicvars.Intrinio.Authenticate(intrinio_username.Text, intrinio_password.Text)
        If Not success Then
            MsgBox("Authentication failed. Please check your username and password.", vbExclamation, "NorriRia")
        End If
    End Sub

    Private Sub Button_Intrinio_Subscription_Click(sender As Object, e As EventArgs) Handles Button_Intrinio_Subscription.Click
        Try
            Process.Start("https://www.vendor.example/intrinio")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Also fires when Load assigns a value that differs from the designer value. The choice is
    ''' written to both My.Settings and _applicationOptions, and each is saved at once.
    ''' </summary>
    Private Sub CheckEdit2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit_QM_Data_Replace_Warning.CheckedChanged
        If CheckEdit_QM_Data_Replace_Warning.Checked Then
            My.Settings.qm_show_data_replace_warning = True
        Else
            My.Settings.qm_show_data_replace_warning = False
        End If
        My.Settings.Save()
        _applicationOptions.QuoteMediaDataReplacementWarning = CheckEdit_QM_Data_Replace_Warning.Checked
        _applicationOptions.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Trim removes leading and trailing whitespace before the path is stored.
    ''' </summary>
    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        My.Settings.python_path = Trim(python_path.Text)
        My.Settings.Save()
        MsgBox("Settings saved.", vbInformation, "NorriRia")
    End Sub

    ''' <summary>
    ''' Runs the path typed in the editor, not the saved setting, with the single argument "python".
    ''' It waits for exit and then reads standard output. Any exception, such as a missing file,
    ''' shows the failure message. Success means only that the process started and ended, because
    ''' the exit code is not checked.
    ''' </summary>
    Private Sub SimpleButton12_Click(sender As Object, e As EventArgs) Handles SimpleButton12.Click
        Try
            Dim pythonPath = python_path.Text
            Dim pythonProcess As New Process()

            Dim startInfo As New ProcessStartInfo(pythonPath, "python")
            startInfo.CreateNoWindow = False
            startInfo.UseShellExecute = False
            startInfo.RedirectStandardOutput = True
            pythonProcess.StartInfo = startInfo

            pythonProcess.Start()
            pythonProcess.WaitForExit()

            Dim output As String
            Using reader = pythonProcess.StandardOutput
                output = reader.ReadToEnd()
            End Using

            Console.WriteLine(output)
            MsgBox("Python connection successful!", vbInformation, "NorriRia")

        Catch ex As Exception
            MsgBox("Python is not installed or the path is incorrect. Please verify and try again.", vbExclamation, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Shows help text explaining how the portfolio database file is used.
    ''' </summary>
    Private Sub SimpleButton17_Click(sender As Object, e As EventArgs) Handles SimpleButton17.Click
        MsgBox("NorriRia uses a local database where it can store portfolio and transactions in a robust analysis friendly structure. This database is called SQLite and is essentially a very lightweight standalone .db file which can store data in database type structure. To download a skeleton database file, click the -download database- button and save it on your machine. Then simply enter the path of this file in the textbox and save its location. NorriRia will start talking to this dabase to add portfolio and transactions. This file will hold your portfolio and transaction information. By having a file where you hold your portfolio, transaction information, you get the flexibility to take your portfolio database to another machine. At the same, your information remains with you on your computer. You are responsible for making sure this file is safe, secure and backed-up. To back up, copy and paste it somewhere safe as you would do with an Excel file.", vbInformation, "NorriRia")
    End Sub

    ''' <summary>
    ''' Opens the skeleton database download in the default browser.
    ''' </summary>
    Private Sub SimpleButton15_Click(sender As Object, e As EventArgs) Handles SimpleButton15.Click
        Process.Start("https://www.vendor.example/downloads/portfolio.db")
    End Sub

    ''' <summary>
    ''' Saves the trimmed database path. Load reads it back into tb_portfolio_database_path.
    ''' </summary>
    Private Sub SimpleButton16_Click(sender As Object, e As EventArgs) Handles SimpleButton16.Click
        My.Settings.portfolio_database_path = Trim(tb_portfolio_database_path.Text)
        My.Settings.Save()
        MsgBox("Saved.", vbInformation, "NorriRia")
    End Sub

End Class

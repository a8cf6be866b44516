' Ribbon handlers that fetch market data: each one checks the caller's licence tier, checks the
' ticker symbols taken from the selection, builds an endpoint URL from
' publicvars.mainurlforapisetting and hands it to get_url_value1, which writes the results into
' the workbook. Around that call, Excel alerts are switched off and the saved value is put back in
' Finally. Price buttons first ask for confirmation through CheckUserSetting, then count symbols,
' so a refusal stops the handler before any limit check. Chart helpers export a DevExpress
' ChartControl to PNG or XML, with dialog wrappers that call the plain overloads through
' CurrentInstance. Tweets are posted through Tweetinvi by blocking on its async calls.
Imports System.Drawing.Imaging
Imports System.IO
Imports DevExpress.XtraCharts
Imports NorriRia.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Tweetinvi
Imports Tweetinvi.Parameters
Imports Tweetinvi.Models


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Fetches yesterday's dividend data for Type3 licences. It needs no selected symbol because
    ''' the endpoint path has no ticker in it.
    ''' </summary>
    Private Sub AdxRibbonButton167_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles bt_ex_dividend_date_yesterday.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' The current alert setting is saved first so that Finally can put back the user's choice
        ' even when the fetch throws.
        Dim displaystatus As Object = CurrentInstance.ExcelApp.DisplayAlerts
        ' A late-bound With on the Excel application turns off alerts both on the object and on
        ' its Application property. ScreenUpdating is forced on and stays on afterwards, because
        ' Finally restores only DisplayAlerts.
        With CObj(CurrentInstance.ExcelApp)
            .DisplayAlerts = False
            .ScreenUpdating = True
            .Application.DisplayAlerts = False
        End With

        Try
            ' The flag and the empty third argument match the upcoming-dividends handler, so both
            ' endpoints are handled by get_url_value1 in the same way.
            get_url_value1(publicvars.mainurlforapisetting & "dividends_yesterday", True, "")
        Catch ex As System.Exception
            MsgBox("An error occurred: " & ex.Message)
        Finally
            ExcelApp.DisplayAlerts = displaystatus
        End Try

    End Sub

    Private Sub AdxCommandBarButton2_Click_3(sender As Object)

    End Sub

    ''' <summary>
    ''' Same flow as the yesterday-dividends handler, with only the endpoint name changed.
    ''' </summary>
    Private Sub AdxRibbonButton168_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles bt_upcoming_dividend_dates.OnClick


        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim displaystatus As Object = CurrentInstance.ExcelApp.DisplayAlerts
        With CObj(CurrentInstance.ExcelApp)
            .DisplayAlerts = False
            .ScreenUpdating = True
            .Application.DisplayAlerts = False
        End With

        Try
            get_url_value1(publicvars.mainurlforapisetting & "upcoming_dividend_dates", True, "")
        Catch ex As System.Exception
            MsgBox("An error occurred: " & ex.Message)
        Finally
            ExcelApp.DisplayAlerts = displaystatus
        End Try

    End Sub

    ''' <summary>
    ''' Posts a tweet, with the image attached when a path is given. Callers get no return value, so
    ''' failures show up only as a message box and debug output.
    ''' </summary>
    Sub PostTweet(message_to_post As String, twitter_api_key As String, twitter_api_key_secret As String, twitter_access_token As String, twitter_access_token_secret As String, Optional img_file_name As String = "")
        Try
            ' Debug output to check if function is called
            Debug.WriteLine("PostTweet called with image: " & img_file_name)

            ' Verify file exists before trying to upload
            If img_file_name <> "" AndAlso Not IO.File.Exists(img_file_name) Then
                ' An unreadable path stops the method here. Without this step the later branch
                ' would quietly post the text alone without the image.
                MsgBox("Image file not found: " & img_file_name, MsgBoxStyle.Critical, "Error")
                Exit Sub
            End If

            ' The client is built from the four credentials for every call; nothing is cached
            ' between posts.
            Dim myTwitter As TwitterClient = New TwitterClient(twitter_api_key, twitter_api_key_secret, twitter_access_token, twitter_access_token_secret)

            ' An empty name, or a file that is no longer on disk, falls through to the text-only
            ' branch.
            If img_file_name <> "" AndAlso IO.File.Exists(img_file_name) Then
                ' Read file and upload to Twitter
                Dim bytes() As Byte = IO.File.ReadAllBytes(img_file_name)
                ' GetAwaiter().GetResult() blocks the calling thread until the upload finishes,
                ' and any failure is raised straight into the Catch below.
                Dim uploadedMedia = myTwitter.Upload.UploadBinaryAsync(bytes).GetAwaiter().GetResult()

                ' Create tweet with media
                Dim publishTweetParameters As New PublishTweetParameters(message_to_post)
                ' The uploaded media object is added to the tweet parameters, and that is how the
                ' image becomes part of the published tweet.
                publishTweetParameters.Medias.Add(uploadedMedia)

                Dim tweet = myTwitter.Tweets.PublishTweetAsync(publishTweetParameters).GetAwaiter().GetResult()

                Debug.WriteLine("Tweet with media posted successfully")
            Else
                ' Post text-only tweet
                Dim simpletweet = myTwitter.Tweets.PublishTweetAsync(message_to_post).GetAwaiter().GetResult()
                Debug.WriteLine("Text-only tweet posted successfully")
            End If

        Catch ex As Exception
            ' Both the message and the stack trace are shown to the user, and the full exception
            ' is also written to debug output.
            MsgBox("Error posting tweet: " & ex.Message & vbCrLf & "Stack Trace: " & ex.StackTrace, MsgBoxStyle.Critical, "Twitter Error")
            Debug.WriteLine("Tweet error: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Posts text only, and only when all four credential strings are non-empty; otherwise it
    ''' returns without any message.
    ''' </summary>
    Sub twtr_post_tweet_without_media(message_to_post As String, twtr_cnsmr_k As String, twtr_cnsmr_scrt As String, twtr_ccss_tkn As String, twtr_ccss_tkn_scrt As String)
        Dim message As String = message_to_post

        ' The non-short-circuit And is harmless here because each operand is a simple string
        ' comparison.
        If twtr_cnsmr_k <> "" And
           twtr_cnsmr_scrt <> "" And
           twtr_ccss_tkn <> "" And
           twtr_ccss_tkn_scrt <> "" Then
            Try
                Dim myTwitter As TwitterClient = New TwitterClient(twtr_cnsmr_k, twtr_cnsmr_scrt, twtr_ccss_tkn, twtr_ccss_tkn_scrt)
                Dim simpletweet = myTwitter.Tweets.PublishTweetAsync(message).GetAwaiter().GetResult()
            Catch ex As Exception
                MsgBox("Error posting tweet: " & ex.Message & vbCrLf & "Details: " & ex.ToString())
            End Try
        End If
    End Sub

    Private Sub AdxCommandBarButton2_Click_4(sender As Object)

    End Sub

    Private Sub AdxCommandBarButton2_Click_5(sender As Object)

    End Sub

    ''' <summary>
    ''' Opens the web chart form for the selected tickers (Type1 licence), with the symbol count
    ''' checked before the form is shown.
    ''' </summary>
    Private Sub AdxRibbonButton169_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton169.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim ok As Boolean = True

        ' The symbols from CleanListOfStocks are counted with "+" as the separator.
        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")

        If cnt > 5 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            Exit Sub
        End If
        ' A count of zero means the selection held no usable ticker.
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        ' The URL is stored in publicvars.WebChartURL before the form is created, because that
        ' shared value is how frm_web_chart gets its address. For a list "AAPL+MSFT" the value
        ' becomes the base URL followed by "Charting1/AAPL+MSFT/range".
        publicvars.WebChartURL = publicvars.mainurlforapisetting & "Charting1/" & CleanListOfStocks() & "/range"
        Dim winfrm As New frm_web_chart
        winfrm.Show()


    End Sub

    Private Sub AdxCommandBarButton3_Click(sender As Object)

        MsgBox("Work in progress", MsgBoxStyle.Information, "NorriRia")


    End Sub

    Private Sub AdxCommandBarButton4_Click(sender As Object)

        MsgBox("Work in progress", MsgBoxStyle.Information, "NorriRia")

    End Sub

    ''' <summary>
    ''' Full daily price history for up to 40 symbols (Type2 licence). Unlike the fixed-day buttons,
    ''' it asks no overwrite confirmation and adds no day-count suffix.
    ''' </summary>
    Private Sub AdxRibbonSplitButton22_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton22.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim ok As Boolean = True
        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")
        If cnt > 40 Then
            MsgBox("Maximum of 40 Stocks allowed per call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        Dim displaystatus As Object

        displaystatus = ExcelApp.DisplayAlerts

        ExcelApp.DisplayAlerts = False


        ' Turning CutCopyMode off clears any pending copy range before the results are written
        ' into the sheet.
        ExcelApp.CutCopyMode = False
        Try
            get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & CleanListOfStocks(), True, "Daily Prices")
        Catch ex As System.Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            ' The inner Try keeps a failure while restoring alerts from raising a new exception
            ' out of Finally.
            Try
                ExcelApp.DisplayAlerts = displaystatus
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns False only when the warning setting is on, placement is "Selection" and the user
    ''' answers No. Every other case returns True, including when the warning is off.
    ''' </summary>
    Function CheckUserSetting() As Boolean

        If My.Settings.qm_show_data_replace_warning = True AndAlso My.Settings.DownloadedDataPlacement = "Selection" Then
            ' With "Selection" placement, the results overwrite the cells below the active cell,
            ' which is why the user is asked to confirm first.
            Dim result As MsgBoxResult = MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" & vbCrLf & vbCrLf & "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia")
            If result = MsgBoxResult.No Then
                Return False
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Daily prices for the last 30 days, for up to 10 symbols. The confirmation comes before the
    ''' symbol checks, so declining never reaches them.
    ''' </summary>
    Private Sub AdxRibbonButton6_OnClick_1(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton6.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Check user settings and get confirmation
        Dim userConfirmed = CheckUserSetting()
        If Not userConfirmed Then Exit Sub

        ' Continue with the actual data retrieval
        Dim ok As Boolean = True

        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")

        If cnt > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        ' Same save, suppress and restore pattern as the other price buttons.
        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        ExcelApp.CutCopyMode = False

        Try
            ' DisplayAlerts is switched off here and restored in Finally.
            get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & CleanListOfStocks() & "/30", True, "Daily Prices")
        Catch ex As System.Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Try
                ExcelApp.DisplayAlerts = displaystatus
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Same as the 30-day button, with "/60" as the day-count suffix.
    ''' </summary>
    Private Sub AdxRibbonButton170_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton170.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Check user settings and get confirmation
        Dim userConfirmed = CheckUserSetting()
        If Not userConfirmed Then Exit Sub

        ' Continue with the actual data retrieval
        Dim ok As Boolean = True
        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")

        If cnt > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        ExcelApp.CutCopyMode = False

        Try
            get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & CleanListOfStocks() & "/60", True, "Daily Prices")
        Catch ex As System.Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Try
                ExcelApp.DisplayAlerts = displaystatus
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Same as the 30-day button, with "/100" as the day-count suffix.
    ''' </summary>
    Private Sub AdxRibbonButton171_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton171.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Check user settings and get confirmation
        Dim userConfirmed = CheckUserSetting()
        If Not userConfirmed Then Exit Sub

        ' Continue with the actual data retrieval
        Dim ok As Boolean = True
        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")

        If cnt > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        ExcelApp.CutCopyMode = False

        Try
            get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & CleanListOfStocks() & "/100", True, "Daily Prices")
        Catch ex As System.Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Try
                ExcelApp.DisplayAlerts = displaystatus
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Like the fixed-day buttons, but the user types the number of days. The prompt appears before
    ''' the symbol count is checked.
    ''' </summary>
    Private Sub AdxRibbonButton172_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton172.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Check user settings and get confirmation
        Dim userConfirmed = CheckUserSetting()
        If Not userConfirmed Then Exit Sub

        ' Continue with the actual data retrieval
        Dim UserResponse As Integer
        Try
            ' Int truncates toward negative infinity, so "45.7" gives 45. Text that cannot be
            ' converted, including the empty string returned on Cancel, throws and falls back to
            ' 10 days.
            UserResponse = Int(InputBox("How many days?", "NorriRia", "100"))
        Catch ex As System.Exception
            UserResponse = 10
        End Try

        Dim ok As Boolean = True
        Dim cnt = NumberOfUniqueSymbols(CleanListOfStocks(), "+")
        If cnt > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        If cnt = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If

        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        ExcelApp.CutCopyMode = False

        Try
            ' The day count is appended as the last path segment; for example, 45 days for "AAPL"
            ' gives ".../1YearPrice_d_mult/AAPL/45".
            get_url_value1(publicvars.mainurlforapisetting & "1YearPrice_d_mult/" & CleanListOfStocks() & "/" & UserResponse, True, "Daily Prices")
        Catch ex As System.Exception
            MsgBox("Please check  Symbol you have in the cell. The symbol must be a valid stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Try
                ExcelApp.DisplayAlerts = displaystatus
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The MemoryStream is not disposed because GDI+ needs the stream to stay open for as long as
    ''' the returned Image is used.
    ''' </summary>
    Function byteArrayToImage(ByVal byteArrayIn() As Byte) As Image

        Dim ms As New MemoryStream(byteArrayIn)
        Return Image.FromStream(ms)

    End Function

    ''' <summary>
    ''' Renders the chart into memory and returns a separate Bitmap that the caller owns and should
    ''' dispose.
    ''' </summary>
    Public Function GetChartImage(ByVal Chart As ChartControl, ByVal Format As ImageFormat) As Image

        Dim Image As Image = Nothing

        Using MS As MemoryStream = New MemoryStream()

            Chart.ExportToImage(MS, Format)

            ' The stream image is copied into a new Bitmap, so the returned image no longer
            ' depends on the MemoryStream that is closed at End Using.
            Using Tmp As Image = Image.FromStream(MS)
                Image = New Bitmap(Tmp)
            End Using

        End Using

        Return Image

    End Function

    ''' <summary>
    ''' Thin wrapper; the dialog-driven SaveChartControlToPNG reaches it through CurrentInstance.
    ''' </summary>
    Public Sub SaveChartImageToFile(ByVal Chart As ChartControl, ByVal Format As ImageFormat, ByVal FileName As String)

        Chart.ExportToImage(FileName, Format)

    End Sub

    ''' <summary>
    ''' Writes the chart layout to a file. The one-argument overload below calls this one after
    ''' asking for a path.
    ''' </summary>
    Public Sub SaveChartLayoutToFile(ByVal Chart As ChartControl, ByVal FileName As String)

        Chart.SaveToFile(FileName)

    End Sub

    ''' <summary>
    ''' Reads a layout file back into an existing chart control, replacing its current layout.
    ''' </summary>
    Public Sub LoadChartLayoutFromFile(ByVal Chart As ChartControl, ByVal FileName As String)

        Chart.LoadFromFile(FileName)

    End Sub

    ''' <summary>
    ''' Asks for a PNG file name and then exports the chart to it.
    ''' </summary>
    Public Sub SaveChartControlToPNG(ByVal mychartControl As ChartControl)

        Try
            Dim Image As Drawing.Image = CurrentInstance.GetChartImage(mychartControl, ImageFormat.Png)
            Dim FileName As String = ""
            If FileName = "" Then
                Dim myDialog As New SaveFileDialog()
                myDialog.Title = "Select Image file Name"
                myDialog.Filter = "Png Image (.png)|*.png"
                myDialog.FileName = "chart"
                Dim ourResult As DialogResult = myDialog.ShowDialog()
                If ourResult = DialogResult.OK Then
                    ' Hand over result to their variable ("FileName")
                    FileName = myDialog.FileName
                End If
            End If
            ' When the dialog is cancelled, FileName is still empty here and the export is
            ' attempted with an empty path.
            CurrentInstance.SaveChartImageToFile(mychartControl, ImageFormat.Png, FileName)
        Catch ex As Exception
            ' The empty-path failure from a cancelled dialog is matched by its message and left
            ' silent; every other error is shown.
            If ex.Message <> "Empty path name is not legal." Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Dialog-driven save of the chart layout as XML, handling a cancelled dialog the same way as
    ''' the PNG export.
    ''' </summary>
    Public Sub SaveChartLayoutToFile(ByVal mychartControl As ChartControl)

        Try
            Dim FileName As String = ""
            If FileName = "" Then
                Dim myDialog As New SaveFileDialog()
                myDialog.Title = "Select Image file Name"
                myDialog.Filter = "XML Files (*.xml)|*.xml"
                myDialog.FileName = "chart"
                Dim ourResult As DialogResult = myDialog.ShowDialog()
                If ourResult = DialogResult.OK Then
                    ' Hand over result to their variable ("FileName")
                    FileName = myDialog.FileName
                End If
            End If
            CurrentInstance.SaveChartLayoutToFile(mychartControl, FileName)
        Catch ex As Exception
            If ex.Message <> "Empty path name is not legal." Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Dialog-driven load of an XML chart template; a cancelled dialog is handled the same way as
    ''' in the save methods.
    ''' </summary>
    Public Sub LoadChartLayoutFromFile(ByVal mychartControl As ChartControl)

        Try
            Dim FileName As String = ""
            If FileName = "" Then
                Dim myDialog As New OpenFileDialog()
                myDialog.Title = "Select chart template"

                myDialog.Filter = "XML Files (*.xml)|*.xml"
                Dim ourResult As DialogResult = myDialog.ShowDialog()
                If ourResult = DialogResult.OK Then
                    ' Hand over result to their variable ("FileName")
                    FileName = myDialog.FileName
                End If
            End If
            CurrentInstance.LoadChartLayoutFromFile(mychartControl, FileName)
        Catch ex As Exception
            If ex.Message <> "Empty path name is not legal." Then
                MsgBox(ex.Message)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' With no As clause the return type is Object. The call is passed straight to
    ''' XLLContainer.getURLString, and Cached defaults to True.
    ''' </summary>
    Public Shared Function GetUrlStringMain(url As String, Optional Cached As Boolean = True)
        Return XLLModule1.XLLContainer.getURLString(url, Cached)
    End Function

    Private Sub AdxCommandBarButton6_Click(sender As Object)

    End Sub

    ''' <summary>
    ''' Sets chart_Type_Val and CallingButtonCaption in publicvars before showing frm_line_chart,
    ''' because the form reads its settings from those shared values.
    ''' </summary>
    Private Sub AdxRibbonButton173_OnClick_1(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)

        publicvars.chart_Type_Val = 11
        publicvars.CallingButtonCaption = "Real Time Chart"

        Dim winfrm As New frm_line_chart
        winfrm.Show()
    End Sub

    ''' <summary>
    ''' Opens a fixed reference workbook through the shell's default handler for its address.
    ''' </summary>
    Private Sub AdxRibbonButton173_OnClick_2(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton173.OnClick

        Process.Start("https://files.example/reference.xlsx")

    End Sub

    ''' <summary>
    ''' Fetches the balance sheet for the ticker in exactly one selected cell (Type4 licence).
    ''' </summary>
    Private Sub AdxRibbonSplitButton25_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton25.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' A numeric cell value is rejected because it cannot be a ticker symbol.
        If IsNumeric(ExcelApp.Selection.value) Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        ' An empty text cell gets the same message as the numeric case.
        If ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If
        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False

        Try
            ' The raw cell value is put into the path; for "MSFT" this gives the base URL followed
            ' by "BalanceSheet/MSFT/y".
            get_url_value1(publicvars.mainurlforapisetting & "BalanceSheet/" & ExcelApp.Selection.value & "/y", True, "")
        Catch ex As System.Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            ExcelApp.DisplayAlerts = displaystatus
        End Try


    End Sub

End Class

#Region "Imports"

Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Configuration
Imports AddinExpress.MSO
Imports AddinExpress.RTD
Imports AddinExpress.XL
Imports ddfplus
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports EO.WebBrowser
Imports Microsoft.Office.Interop.Excel
Imports DevExpress.UserSkins
Imports DevExpress.Skins

Imports Newtonsoft.Json
#End Region

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Runs last in AddinStartupComplete. It builds the options and data sellers, checks that the
    ''' API answers, checks the licence with the server, loads the cache lifetimes and starts
    ''' streaming. Settings saved here (guser, UserID, UserName) are what later code reads for the
    ''' user's state. A machine with no licence code leaves early at the Exit Sub below.
    ''' </summary>
    Private Sub IsCheckingServerWorking()
        _applicationOptions = New ApplicationOptions()
        _applicationOptions.Load(Nothing)

        ' The token from this source goes to QuoteMedia, so cancelling it later reaches that
        ' seller.
        _cancellationTokenSource = New CancellationTokenSource()

        ' A failure while creating the sellers is logged and the server check still runs.
        ' QuoteMedia may then be Nothing, and the streaming step below fails inside its own silent
        ' Try.
        Try
            Intrinio = New DSIntrinio()
            QuoteMedia = New DSQuoteMedia(_applicationOptions, _cancellationTokenSource.Token)
            DataSellers = New List(Of DataSeller) From
                    {
                        QuoteMedia,
                        Intrinio
                    }

            RtiBarStore.Start()
            EO.WebBrowser.Runtime.AddLicense("YOUR-EO-WEBBROWSER-LICENSE-KEY")
            EO.Base.Runtime.EnableEOWP = True
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
        Try
            ' Probes a fixed endpoint, the last price for one fixed symbol, to test whether the
            ' API is reachable.
            Dim testurl As String = mainurlforapisetting + "get_LastPrice/AAPL"
            Dim reqs As WebRequest
            ' The first attempt uses a 5000 ms timeout and throws away any WebException. Only the
            ' second attempt below, with a 1500 ms timeout, decides the outcome.
            Try
                Dim req = DirectCast(WebRequest.Create(testurl), HttpWebRequest)
                req.Timeout = 5000
                Dim res = DirectCast(req.GetResponse(), HttpWebResponse)
                res.Close()
            Catch ex As WebException

            End Try
            reqs = WebRequest.Create(testurl)
            reqs.Timeout = 1500
            ' HttpWebRequest raises a WebException for error statuses and timeouts. Those cases
            ' reach the outer Catch, which shows the outage box.
            Dim resp = DirectCast(reqs.GetResponse(), HttpWebResponse)
            resp.Close()
            ' On OK the licence check runs. Cache lifetimes, the cache load and streaming then
            ' follow in every case except an early Exit Sub.
            If resp.StatusCode = HttpStatusCode.OK Then
                Try
                    BonusSkins.Register()
                    SkinManager.EnableFormSkins()
                    SkinManager.EnableMdiFormSkins()
                    Dim _xmlDefaultLicenseData = "YOUR-CRYPTOLICENSING-VALIDATION-KEY"
                    Dim license = New LogicNP.CryptoLicensing.CryptoLicense(LogicNP.CryptoLicensing.LicenseStorageMode.ExeConfigRoamingAndLocal, _xmlDefaultLicenseData)
                    ' The machine code and licence code are later joined into the check_user path.
                    Dim imx = license.GetLocalMachineCodeAsString()

                    license.Load()
                    Dim e = license.LicenseCode
                    ' With no stored licence code, the settings are reset to a guest state (UserID
                    ' "0") and the method returns. The cache lifetime fetch, RTD throttle,
                    ' streaming and AddExceptionHandler are then skipped.
                    If e = Nothing Then
                        My.Settings.guser = False
                        My.Settings.UserID = "0"
                        My.Settings.UserName = ""
                        My.Settings.Save()
                        Exit Sub
                    Else
                        ' Every "/" is swapped for a fixed token so the values stay single path
                        ' segments in the URL built below.
                        e = Replace(e, "/", "norriRia")
                        e = e.Trim()
                        imx = Replace(imx, "/", "norriRia")
                        ' Only the part of UserData before the first "#" is used, so "name#extra"
                        ' gives "name".
                        Dim user_name = Split(license.UserData.ToString(), "#")(0)
                        Try
                            ' The URL is check_user/machine/licence/name plus the
                            ' encrypted-username query, with a 5000 ms limit.
                            Dim userres = Common.WebRequestHelper.GetShortStringWithTimeout(mainurlforapisetting + "check_user/" + imx + "/" + e + "/" + user_name + "?u=" + NorriRiaEncryptedUsername, 5000)
                            ' The reply is expected as "True+id" or another word plus "+id".
                            ' "True+42" sets guser True, UserID 42 and keeps the user name. Any
                            ' other prefix clears the name but still stores the id.
                            If Left(userres, 4) = "True" Then
                                My.Settings.guser = True
                                My.Settings.UserID = CInt(userres.Split("+")(1))
                                My.Settings.UserName = user_name
                            Else
                                My.Settings.guser = False
                                My.Settings.UserID = CInt(userres.Split("+")(1))
                                My.Settings.UserName = ""
                            End If
                            ' A reply without a "+" part makes the index fail. The empty Catch
                            ' then skips Save, though guser may already have changed in memory.
                            My.Settings.Save()
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                    ' Reached when anything in the first licence attempt throws. It deletes the
                    ' per-user config file if one exists, saves guser as False, then repeats the
                    ' same licence steps. Any failure in this retry is swallowed.
                    Try
                        System.Windows.Forms.Application.EnableVisualStyles()
                        BonusSkins.Register()
                        SkinManager.EnableFormSkins()
                        SkinManager.EnableMdiFormSkins()
                        Dim config As System.Configuration.Configuration = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
                        If File.Exists(config.FilePath) Then File.Delete(config.FilePath)
                        My.Settings.guser = False
                        My.Settings.Save()
                        Dim _xmlDefaultLicenseData = "YOUR-CRYPTOLICENSING-VALIDATION-KEY"
                        Dim license = New LogicNP.CryptoLicensing.CryptoLicense(LogicNP.CryptoLicensing.LicenseStorageMode.ExeConfigRoamingAndLocal, _xmlDefaultLicenseData)
                        Dim imx = license.GetLocalMachineCodeAsString()

                        license.Load()
                        Dim e = license.LicenseCode

                        If e = Nothing Then
                            My.Settings.guser = False
                            My.Settings.UserID = "0"
                            My.Settings.UserName = ""
                            My.Settings.Save()
                            Exit Sub
                        Else
                            e = Replace(e, "/", "norriRia")
                            e = e.Trim()
                            imx = Replace(imx, "/", "norriRia")
                            Dim user_name = Split(license.UserData.ToString(), "#")(0)

                            ' In the retry the server call has no inner Try, so a bad reply ends
                            ' the retry at the ex1 handler.
                            Dim userres = Common.WebRequestHelper.GetShortStringWithTimeout(mainurlforapisetting + "check_user/" + imx + "/" + e + "/" + user_name + "?u=" + NorriRiaEncryptedUsername, 5000)
                            If Left(userres, 4) = "True" Then
                                My.Settings.guser = True
                                My.Settings.UserID = CInt(userres.Split("+")(1))
                                My.Settings.UserName = user_name
                            Else
                                My.Settings.guser = False
                                My.Settings.UserID = CInt(userres.Split("+")(1))
                                My.Settings.UserName = ""
                            End If
                            My.Settings.Save()
                        End If
                    Catch ex1 As Exception

                    End Try
                End Try
                Try

                    ' The reply is three "#"-separated numbers. "30#600#1800" sets Short_Time 30,
                    ' Medium_Time 600 and Long_Time 1800. Any failure, including fewer than three
                    ' parts, falls back to 60, 3200 and 9000.
                    Dim userres1 = Common.WebRequestHelper.GetShortStringWithTimeout(mainurlforapisetting + "getCacheValues" + "?u=" + NorriRiaEncryptedUsername, 5000)
                    Short_Time = Int(userres1.Split("#")(0))
                    Medium_Time = Int(userres1.Split("#")(1))
                    Long_Time = Int(userres1.Split("#")(2))
                Catch exa As Exception
                    Short_Time = 60
                    Medium_Time = 3200
                    Long_Time = 9000
                End Try
                Try
                    ' Skips the load when AddinStartupComplete has already loaded the cache file
                    ' and set AsyncCacheFileLoaded. A failed load here is ignored.
                    If Not AsyncCacheFileLoaded Then mycache.LoadFromFile()
                Catch ex As Exception
                End Try


                ' Sets Excel's RTD update throttle to 2000 ms. This line is outside the inner Try
                ' blocks, so a failure here reaches the outer Catch and shows the outage box.
                ExcelApp.RTD.ThrottleInterval = 2000
                Try
                    ' Stream fields are refreshed before streaming starts. Both steps happen only
                    ' when QuoteMedia reports itself active.
                    If QuoteMedia.IsActive Then
                        ExcelHelper.RefreshStreamFields()
                        QuoteMedia.StartStreaming()
                    End If
                Catch ex As Exception

                End Try


            Else
                ' Shown for a response whose status is not OK. The box uses its own look-and-feel
                ' with the Sharp skin instead of the default one.
                Dim xmsg As New XtraMessageBoxArgs
                xmsg.Caption = "NorriRia Service Outage"
                xmsg.Text =
                    $"NorriRia server may be temporarily unavailable or your machine could not make a connection to the server.{System.Environment.NewLine}Some NorriRia functions may not work. Try restarting Excel after some time to restore connectivity."
                xmsg.Buttons = {DialogResult.OK}

                Dim lfx = New DevExpress.LookAndFeel.UserLookAndFeel(Me) With {
                    .SkinName = "Sharp",
                    .Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin,
                    .UseDefaultLookAndFeel = False
                }
                xmsg.LookAndFeel = lfx
                BonusSkins.Register()
                XtraMessageBox.SmartTextWrap = False
                XtraMessageBox.Show(xmsg).ToString()
            End If
        Catch ex As Exception
            ' The same outage box covers any exception that escapes the steps above, including a
            ' failed or timed-out probe.
            Dim xmsg As New XtraMessageBoxArgs
            xmsg.Caption = "NorriRia Service Outage"
            xmsg.Text =
                $"NorriRia server may be temporarily unavailable or your machine could not make a connection to the server.{System.Environment.NewLine}Some NorriRia functions may not work. Try restarting Excel after some time to restore connectivity."
            xmsg.Buttons = {DialogResult.OK}

            Dim lfx = New DevExpress.LookAndFeel.UserLookAndFeel(Me) With {
                .SkinName = "Sharp",
                .Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin,
                .UseDefaultLookAndFeel = False
            }
            xmsg.LookAndFeel = lfx
            BonusSkins.Register()
            XtraMessageBox.SmartTextWrap = False
            XtraMessageBox.Show(xmsg).ToString()
        End Try

        ' Runs after both the success path and the outage path, but not after an early Exit Sub.
        AddExceptionHandler()
    End Sub

    ''' <summary>
    ''' Each social-link handler passes a fixed address to Process.Start, which opens it with the
    ''' system's default handler.
    ''' </summary>
    Private Sub AdxRibbonButtonFacebook_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonFacebook.OnClick
        Process.Start("https://www.facebook.com/norriria")
    End Sub

    Private Sub AdxRibbonButtonLinkedIn_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonLinkedIn.OnClick
        Process.Start("https://www.linkedin.com/company/norriria-limited/")
    End Sub

    Private Sub AdxRibbonButtonReddit_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonReddit.OnClick
        Process.Start("https://www.reddit.com/r/NorriRia/")
    End Sub

    ''' <summary>
    ''' Opens the same address as the ResearchAnalysis button.
    ''' </summary>
    Private Sub AdxRibbonButton246SeekingAlpha_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton246SeekingAlpha.OnClick
        Process.Start("https://seekingalpha.com/author/norriria")
    End Sub

    Private Sub AdxRibbonButtonTwitter_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonTwitter.OnClick
        Process.Start("https://twitter.com/home")
    End Sub

    Private Sub AdxRibbonButtonYouTube_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonYouTube.OnClick
        Process.Start("https://www.youtube.com/@norririalimited9430")
    End Sub

    Private Sub AdxRibbonButtonResearchAnalysis_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonResearchAnalysis.OnClick
        Process.Start("https://seekingalpha.com/author/norriria")
    End Sub

    Private Sub AdxRibbonButtonSplitHistory_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonSplitHistory.OnClick
        ' Needs a Type2 licence. Otherwise the licence error is shown and nothing is fetched.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If
        ' Counts the distinct symbols in the cleaned selection, split on "+". Exactly one symbol
        ' is required: more than one or none each show a message and return.
        Dim symbolCount As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")

        If symbolCount > 1 Then
            MsgBox("Only one stock at a time")
            Return
        End If

        If symbolCount = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", MsgBoxStyle.Information, "NorriRia")
            Return
        End If


        ' Excel alerts are turned off during the fetch. The Finally block puts back the earlier
        ' setting even when the fetch throws, and the exception itself is dropped.
        Dim displaystatus As Object = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        Try
            get_url_value1(mainurlforapisetting + "split_history/" + genericitems.CleanListOfStocks(), True, "")
        Catch ex As Exception
        Finally
            ExcelApp.DisplayAlerts = displaystatus
        End Try
    End Sub

    Private Sub AdxRibbonButton242_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton242.OnClick
        Process.Start("https://norriria.com/refer")
    End Sub

    Private Sub AdxRibbonButtonTopOptionsByOpenInterest_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonTopOptionsByOpenInterest.OnClick
        ' Uses the active cell only. Its formats are cleared first and are not part of what gets
        ' saved.
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        ' Exactly one of the two is filled: val1 with the formula when the cell has one, otherwise
        ' val2 with its value.
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        ' The flag is raised only while the sample formula =TopOptionsByOpenInterest("MSFT") is
        ' written, and lowered before the wizard opens.
        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"")", "TopOptionsByOpenInterest", "MSFT")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        ' When FunctionWizard gives a false result, retainLastValue gets the saved formula or
        ' value and the cell.
        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the handler above, with the sample formula =TopOptionsByVolume("MSFT").
    ''' </summary>
    Private Sub AdxRibbonButtonTopOptionsByVolume_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonTopOptionsByVolume.OnClick
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"")", "TopOptionsByVolume", "MSFT")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

    ''' <summary>
    ''' Same steps, with the two-argument sample =StrikeNext("MSFT","0").
    ''' </summary>
    Private Sub AdxRibbonButtonStrikeNext_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonStrikeNext.OnClick
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"",""{2}"")", "StrikeNext", "MSFT", "0")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

    ''' <summary>
    ''' Same steps, with the sample =ExpirationNext("MSFT","0").
    ''' </summary>
    Private Sub AdxRibbonButtonExpirationNext_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonExpirationNext.OnClick
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"",""{2}"")", "ExpirationNext", "MSFT", "0")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

    ''' <summary>
    ''' Same steps, with the sample =Expirations("MSFT").
    ''' </summary>
    Private Sub AdxRibbonButtonExpirations_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonExpirations.OnClick
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"")", "Expirations", "MSFT")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

    ''' <summary>
    ''' Same steps, with the sample =Strikes("MSFT").
    ''' </summary>
    Private Sub AdxRibbonButtonStrikes_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButtonStrikes.OnClick
        Dim rng As Range = ExcelApp.ActiveCell
        rng.ClearFormats()
        Dim val1 As String = ""
        Dim val2 As Object = ""
        If rng.HasFormula Then
            val1 = rng.Formula
        Else
            val2 = rng.Value
        End If

        XLLModule1.XLLContainer.IsFunctionWizardOpen = True
        rng.FormulaR1C1 = String.Format("={0}(""{1}"")", "Strikes", "MSFT")
        XLLModule1.XLLContainer.IsFunctionWizardOpen = False

        Dim result = rng.FunctionWizard()
        If Not result Then
            retainLastValue(val1, val2, rng)
        End If
    End Sub

End Class

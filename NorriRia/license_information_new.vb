' Shows the license and subscription state in a form and lets the user copy the key or apply a new
' license. Loading the form and closing the ApplyLicense dialog both run UpdateLicenseInfo, so the
' labels reflect what the registry holds at that moment. UpdateLicenseInfo loads the license, asks
' Licensing whether it is valid and whether its subscription is active, then fetches a
' plus-separated subscription record whose fields fill the labels. It picks one of three displays:
' full details, a server-unreachable notice, or no license found.
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraSplashScreen
Imports LogicNP.CryptoLicensing
Imports System.Security.Cryptography.X509Certificates
Imports System.Web
Imports System.Data.OleDb
Imports System.Xml.Serialization
Imports System.Runtime.Caching
Imports Microsoft.Win32
Imports NorriRia.Lang
Imports System.Net.Http


Public Class license_information_new

    Private Sub license_information_new_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UpdateLicenseInfo()

    End Sub

    Private Sub SimpleButton1_Click_1(sender As Object, e As EventArgs) Handles SimpleButton1.Click

        ' Copies whatever the key label currently shows, which is the placeholder text when no
        ' license was found.
        Clipboard.SetText(LicenseKeyLabelControl.Text)
        MsgBox("License copied to the clipboard", vbSystemModal, "NorriRia")
    End Sub

    Private Sub ApplyLicenseButton_Click(sender As Object, e As EventArgs) Handles ApplyLicenseButton.Click
        Dim v As New NorriRia.ApplyLicense
        ' ShowDialog blocks until the dialog closes, so the refresh that follows sees any license
        ' it stored.
        v.ShowDialog()
        UpdateLicenseInfo()

    End Sub

    Private Sub UpdateLicenseInfo()
        Dim pubkey As String = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="

        ' The license is read from the registry and checked against this public key.
        Dim license1 As New CryptoLicense(LicenseStorageMode.ToRegistry, pubkey)
        license1.Load()

        Try

            ' Left as Nothing when the license is not valid; the else branch reads a valid license
            ' with no value here as an unreachable server.
            Dim subrefreshed As Boolean?
            subrefreshed = Nothing

            If Licensing.IsLicenseValid() = True Then

                subrefreshed = Licensing.FSSubscriptionIDActiveState(license1.LicenseCode, "")
            End If

            ' Comparing a Nothing Boolean? with True yields Nothing, which If treats as false, so
            ' both Nothing and False go to the else branch.
            If subrefreshed = True Then

                Dim licencecodex As String
                ' Slashes in the license code are replaced with a text token so the code fits in
                ' one URL path segment.
                licencecodex = Replace(license1.LicenseCode, "/", "norriRia")

                publicvars.subinfo = GroupCalls.FetchControlPlane(publicvars.mainurlforapisetting & "SubscriptionInfo/" & licencecodex)


                Dim text As String = publicvars.subinfo
                ' The response is read as expiry+validUntil+type; for example "X+Y+None" gives
                ' subexpiry X, valid-till Y and type None, and fields past the third are ignored.
                Dim words() As String = text.Split("+"c)

                If words.Length < 3 Then
                    Throw New Exception("Unexpected SubscriptionInfo response: " & publicvars.subinfo)
                End If

                Dim subexpiry As String = words(0)

                Dim subtype As String = words(2)

                Dim subvalid_till As String = words(1)

                ' When the server reports no type, the tier code in the second #-separated field
                ' of the license user data is mapped to a display name; unknown codes are shown
                ' unchanged.
                If subtype = "None" Then
                    subtype = Split(license1.UserData.ToString(), "#")(1)
                    If subtype = "m4" Then
                        subtype = "Personal NorriRia Pro"
                    End If
                    If subtype = "m3" Then
                        subtype = "Personal NorriRia Advanced"
                    End If
                    If subtype = "m2" Then
                        subtype = "Personal NorriRia Basic"
                    End If
                    If subtype = "m1" Then
                        subtype = "Personal NorriRia Core"
                    End If

                End If

                Dim subexpirydate As DateTime

                ' An unparsable valid-till value falls back to DateTime.MinValue, so the label
                ' shows that date instead of failing.
                If Not DateTime.TryParse(subvalid_till, subexpirydate) Then
                    subexpirydate = DateTime.MinValue

                End If

                ' User data is split on # as name, tier and subscription ID; the first and third
                ' fields are saved to settings.
                My.Settings.UserName = Split(license1.UserData.ToString(), "#")(0)
                My.Settings.SubscriptionID = Split(license1.UserData.ToString(), "#")(2)
                My.Settings.Save()


                LabelControl1.Text = "Valid"
                LicenseKeyLabelControl.Text = license1.LicenseCode
                LabelControl3.Text = subtype
                LabelControl4.Text = Split(license1.UserData.ToString(), "#")(0)
                LabelControl5.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
                ' The first four letters of the type decide the usage label, ignoring case;
                ' anything not starting with comm shows Personal Use.
                If Mid(subtype, 1, 4).ToLower = "pers" Then
                    LabelControl2.Text = "Personal Use"
                ElseIf Mid(subtype, 1, 4).ToLower = "comm" Then
                    LabelControl2.Text = "Commercial Use"
                Else
                    LabelControl2.Text = "Personal Use"
                End If
                LabelControl6.Text = subexpiry
                LabelControl7.Text = subexpirydate.ToLongDateString


            Else

                'Check if license is valid but failed to get subscription information from server
                If Licensing.IsLicenseValid() = True And Not subrefreshed.HasValue Then
                    LicenseKeyLabelControl.Text = license1.LicenseCode
                    LabelControl1.Text = "Could not reach the license server"
                    LabelControl2.Text = "Check your internet connection and reopen this window."
                    LabelControl3.Text = "Unknown"
                    LabelControl4.Text = Split(license1.UserData.ToString(), "#")(0)
                    LabelControl5.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
                    LabelControl6.Text = "Unknown"
                    LabelControl7.Text = "Unknown"

                Else
                    ' The guser setting is cleared whenever no valid license is found.
                    My.Settings.guser = False
                    My.Settings.Save()
                    license1.Load()
                    LabelControl1.Text = "No license information found"
                    LabelControl3.Text = "No License information found"
                    LicenseKeyLabelControl.Text = "No License Information Found"
                    LabelControl4.Text = "No License Information Found"
                    LabelControl5.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
                    LabelControl2.Text = "No License Information Found."
                    LabelControl6.Text = "No Active Subscription Found"
                    LabelControl7.Text = "No Active Subscription Found"
                End If
            End If
        Catch ex As Exception
            ' Any failure in the refresh, such as user data with too few #-separated fields, is
            ' shown as a message and leaves the labels as far as they had been set.
            MsgBox(ex.Message)
        End Try

    End Sub


End Class

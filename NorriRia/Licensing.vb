Imports LogicNP.CryptoLicensing
Imports NorriRia.Common

''' <summary>
''' The licence checks that the ribbon, the worksheet functions and the data sellers call. A
''' licence is valid when CryptoLicensing finds the stored licence code valid, the backend holds
''' this machine's code for it and its subscription is active (XLLContainer.gUser). The plan comes
''' from the licence's UserData, "email#plan#subscriptionId", with plan codes m1 to m4.
''' </summary>
Public Module Licensing

    Public Enum SubscribedLicenseType
        Type1 = 1
        Type2 = 2
        Type3 = 3
        Type4 = 4
    End Enum

    ' The validation key and storage that the licence dialogs use.
    Private Const PublicKey As String = "AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ=="

    Private Function LoadLicense() As CryptoLicense
        Dim license As New CryptoLicense(LicenseStorageMode.ToRegistry, PublicKey)
        license.Load()
        Return license
    End Function

    Public Function IsLicenseValid() As Boolean
        Try
            If LoadLicense().Status <> LicenseStatus.Valid Then Return False
            Return XLLModule1.XLLContainer.gUser()
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' True when there is no valid licence, or its plan is below the one the feature needs.
    ''' </summary>
    Public Function IsLicenseNotValid(licenseType As SubscribedLicenseType) As Boolean
        Return Licensing.LicenseType() < licenseType
    End Function

    ''' <summary>
    ''' The plan of a valid licence, 1 (m1) to 4 (m4); 0 when there is none.
    ''' </summary>
    Public Function LicenseType() As Integer
        If Not IsLicenseValid() Then Return 0
        Select Case GetSubscriptionCode().ToLower()
            Case "m1" : Return 1
            Case "m2" : Return 2
            Case "m3" : Return 3
            Case "m4" : Return 4
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' The plan code (m1 to m4) from the stored licence's UserData, or "" when it has none.
    ''' </summary>
    Public Function GetSubscriptionCode() As String
        Try
            Dim fields = Split(CStr(LoadLicense().UserData), "#")
            If fields.Length > 1 Then Return fields(1)
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Live (streamed) values are open to every valid licence, as the streaming functions check.
    ''' </summary>
    Public Function IsLicenseRealTimeAccess() As Boolean
        Return IsLicenseValid()
    End Function

    Public Sub EnsureLicenseIsValid()
        If Not IsLicenseValid() Then Throw New NotLicensedException()
    End Sub

    Public Sub ShowErrorMessageBox()
        MsgBox("No valid NorriRia licence was found, or your plan does not include this feature. Apply a licence under License, or see the plans at http://norriria.com/pricing/", MsgBoxStyle.Exclamation, "NorriRia")
    End Sub

    ''' <summary>
    ''' Active state of the licence's subscription on the backend: Nothing when the backend can't
    ''' be reached.
    ''' </summary>
    Public Function FSSubscriptionIDActiveState(licenseCode As String, urlstringforapi As String) As Boolean?
        Dim url As String = If(String.IsNullOrEmpty(urlstringforapi), publicvars.mainurlforapisetting, urlstringforapi)
        Try
            Return GroupCalls.FetchControlPlaneMemo(url & "FSSubscriptionActive/" & Replace(licenseCode, "/", "norriRia"), 300) = "True"
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stores a licence code that CryptoLicensing finds valid, ties it to this machine on the
    ''' backend when no machine holds it yet, and keeps the user's name and subscription.
    ''' </summary>
    Public Sub ApplyLicense(licenseCode As String)
        Dim license As New CryptoLicense(LicenseStorageMode.ToRegistry, PublicKey)
        license.LicenseCode = licenseCode
        If license.Status <> LicenseStatus.Valid Then
            MsgBox("This licence code is not valid.", MsgBoxStyle.Exclamation, "NorriRia")
            Return
        End If
        Dim machineCode As String = license.GetLocalMachineCodeAsString()
        Dim heldBy As String = XLLModule1.XLLContainer.lic_associated_m_code(licenseCode)
        If heldBy = "" Then
            XLLModule1.XLLContainer.lic_add_m_code_to_lic(machineCode, licenseCode)
        ElseIf heldBy <> machineCode Then
            MsgBox("This licence is already in use on another machine.", MsgBoxStyle.Exclamation, "NorriRia")
            Return
        End If
        license.Save()
        Dim fields = Split(CStr(license.UserData), "#")
        If fields.Length > 2 Then
            My.Settings.UserName = fields(0)
            My.Settings.SubscriptionID = fields(2)
        End If
        My.Settings.guser = IsLicenseValid()
        My.Settings.Save()
        MsgBox(If(My.Settings.guser, "The licence is applied.", "The licence is stored, but its subscription is not active."), MsgBoxStyle.Information, "NorriRia")
    End Sub

End Module

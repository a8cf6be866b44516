' Wraps an authentication provider so that a sign-in failure raised as AuthenticationException
' from GetSid triggers one credential refresh from cloud password storage, followed by a single
' retry. Builder calls pass straight through, but the user name is also kept here to choose the
' storage key. Where the restored password goes depends on whether a user name was given through
' WithUser: onto the wrapped provider, or into saved application options. ForceAuthenticate and
' IsSessionValid are forwarded without any retry.
Imports NorriRia.Common
Imports System.Security.Authentication

Public Class QouteMediaAuthenticationProviderPasswordAutoRestoreDecorator
    Implements IAuthenticationProvider

    Private ReadOnly _originalProvider As IAuthenticationProvider
    Private ReadOnly _applicationOptions As IApplicationOptions
    Private ReadOnly _passwordStorage As Global.NorriRia.Common.NorriRia.Common.CloudStorage.IPasswordStorage
    ''' <summary>
    ''' Set only by WithUser; when it is null or empty, RestoreCredentialsFromCloud writes to
    ''' application options instead of the wrapped provider.
    ''' </summary>
    Private _user As String

    Public Sub New(originalProvider As IAuthenticationProvider, applicationOptions As IApplicationOptions, passwordStorage As Global.NorriRia.Common.NorriRia.Common.CloudStorage.IPasswordStorage)
        _originalProvider = originalProvider
        _applicationOptions = applicationOptions
        _passwordStorage = passwordStorage
    End Sub

    Public Function WithAuthenticationUrl(url As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithAuthenticationUrl
        _originalProvider.WithAuthenticationUrl(url)
        Return Me
    End Function

    Public Function WithUser(user As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithUser
        _user = user
        _originalProvider.WithUser(user)
        Return Me
    End Function

    Public Function WithPassword(password As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithPassword
        _originalProvider.WithPassword(password)
        Return Me
    End Function

    ''' <summary>
    ''' Only AuthenticationException is retried, and only once; a second failure from the retry is
    ''' not caught and reaches the caller.
    ''' </summary>
    Public Function GetSid() As String Implements IAuthenticationProvider.GetSid
        Dim sid As String
        Try
            sid = _originalProvider.GetSid()
        Catch ex As AuthenticationException
            Logging.LogMessageToFile("GetSid: auth failed, restoring credentials from cloud")
            ' This must finish before the retry so that the second GetSid call can see the
            ' refreshed password.
            RestoreCredentialsFromCloud()

            'Retry
            sid = _originalProvider.GetSid()
        End Try

        Return sid
    End Function

    Public Function ForceAuthenticate() As String Implements IAuthenticationProvider.ForceAuthenticate
        Return _originalProvider.ForceAuthenticate()
    End Function

    Public Function IsSessionValid(Optional sid As String = Nothing) As Boolean Implements IAuthenticationProvider.IsSessionValid
        Return _originalProvider.IsSessionValid(sid)
    End Function

    Private Sub RestoreCredentialsFromCloud()

        Logging.LogMessageToFile("RestoreCredentialsFromCloud: restoring credentials")

        ' The cloud lookup key is the WithUser name, falling back to NorriRiaUsername.
        Dim key As String = If(_user, _applicationOptions.NorriRiaUsername)
        Dim passFromCloud = _passwordStorage.GetUserPasswordFromCloud(key)

        ' With no WithUser name, the fallback user name and the cloud password are stored in
        ' options and saved; an empty cloud result leaves options untouched.
        If String.IsNullOrEmpty(_user) Then
            If Not String.IsNullOrEmpty(passFromCloud) Then
                _applicationOptions.QuoteMediaUser = key
                _applicationOptions.QuoteMediaPassword = passFromCloud
                _applicationOptions.Save()
                Logging.LogMessageToFile("RestoreCredentialsFromCloud: credentials restored via application options")
            Else
                Logging.LogMessageToFile("RestoreCredentialsFromCloud: no password found in cloud")
            End If
        Else
            ' With a WithUser name, the cloud value replaces the password on the wrapped provider,
            ' and nothing is written to options.
            _originalProvider.WithPassword(passFromCloud)
            Logging.LogMessageToFile("RestoreCredentialsFromCloud: password set directly on provider")
        End If
    End Sub
End Class

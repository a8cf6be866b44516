' Signs in to QuoteMedia by POSTing a JSON body of web master ID, user name and password to the
' sign-in URL. The returned SID is cached per URL-and-user key for 29 minutes in a dictionary
' shared by all instances. Values set through the With methods override the matching application
' options. GetSid reuses a cached unexpired SID and otherwise signs in again, IsSessionValid
' checks a SID against the server's session endpoint, and TryAuthenticate signs in without
' touching the cache. Sign-in and validation failures are logged and returned as Nothing or False.
Imports RestSharp
Imports Newtonsoft.Json
Imports NorriRia.Common
Imports System.Security.Authentication

Imports System.Net

Public Class QuoteMediaAuthenticationProvider
    Implements IAuthenticationProvider

    Private _user As String
    Private _password As String
    Private _authUrl As String
    ''' <summary>
    ''' Two minutes in milliseconds, applied to every request made here.
    ''' </summary>
    Const timeout As Int32 = 2 * 60 * 1000

    ''' <summary>
    ''' Shared by every instance in the process, so providers with the same URL and user reuse each
    ''' other's SID.
    ''' </summary>
    Private Shared sidCache As New Dictionary(Of String, UserSessionInfo)()
    Private ReadOnly _applicationOptions As IApplicationOptions

    Public Sub New(applicationOptions As IApplicationOptions)
        _applicationOptions = applicationOptions
    End Sub

    Public Function GetSid() As String Implements IAuthenticationProvider.GetSid
        ' The key uses the same fallbacks as ForceAuthenticate, so the entry that
        ' ForceAuthenticate stores is the one found here.
        Dim key = GetKey(If(_authUrl, _applicationOptions.QuoteMediaAuthenticationUrl), If(_user, _applicationOptions.QuoteMediaUser))

        If Not sidCache.ContainsKey(key) Then
            Logging.LogMessageToFile("GetSid: SID not in cache, re-authenticating")
            Return ForceAuthenticate()
        End If

        ' Entries expire 29 minutes after creation, so an older SID leads to a new sign-in rather
        ' than a server check.
        If sidCache(key).ExpiredAt <= DateTime.Now Then
            Logging.LogMessageToFile("GetSid: SID expired, re-authenticating")
            Return ForceAuthenticate()
        End If

        Return sidCache(key).Sid
    End Function

    Public Function WithAuthenticationUrl(url As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithAuthenticationUrl
        _authUrl = url
        Return Me
    End Function

    Public Function WithUser(user As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithUser
        _user = user
        Return Me
    End Function


    Public Function WithPassword(password As String) As IAuthenticationProvider Implements IAuthenticationProvider.WithPassword
        _password = password
        Return Me
    End Function

    Public Function ForceAuthenticate() As String Implements IAuthenticationProvider.ForceAuthenticate
        ' The web master ID always comes from options; user, password and URL come from the With
        ' methods when they are not Nothing, so an empty string set there still overrides and then
        ' fails the blank checks.
        Return ForceAuthenticate(_applicationOptions.QuoteMediaWebMasterId, If(_user, _applicationOptions.QuoteMediaUser), If(_password, _applicationOptions.QuoteMediaPassword), If(_authUrl, _applicationOptions.QuoteMediaAuthenticationUrl))
    End Function

    Public Function IsSessionValid(Optional sid As String = Nothing) As Boolean Implements IAuthenticationProvider.IsSessionValid
        Try
            ' Without an explicit sid this calls GetSid, so validating can itself trigger a
            ' sign-in.
            Dim validationTestSid = If(sid, GetSid())

            Dim wmId As String = _applicationOptions.QuoteMediaWebMasterId
            ' Uses the URL from WithAuthenticationUrl, or the application options when it was
            ' never set, the same as GetSid and ForceAuthenticate.
            Dim baseUri = New Uri(If(_authUrl, _applicationOptions.QuoteMediaAuthenticationUrl))
            ' The validation endpoint sits on the sign-in URL's scheme, host and port; that URL's path and query
            ' are discarded.
            Dim endpoint As String = $"{baseUri.GetLeftPart(UriPartial.Authority)}/auth/v0/session/{wmId}?sid={validationTestSid}"

            Dim client = New RestClient()
            Dim request = New RestRequest(endpoint, Method.GET) With {
                .Timeout = timeout
            }

            ' Only HTTP 200 counts as valid and the body is not read; any other status, including
            ' a timed-out request, gives False.
            Dim response As IRestResponse(Of RestResponse) = client.Execute(Of RestResponse)(request)
            Return response.StatusCode = HttpStatusCode.OK
        Catch ex As Exception
            Logging.LogMessageToFile($"IsSessionValid error: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Attempt to authenticate to QuoteMedia with the given credentials.
    ''' Unlike GetSid/ForceAuthenticate this does not cache the session.
    ''' </summary>
    Public Shared Function TryAuthenticate(wmId As String, userName As String, password As String, authUrl As String) As Boolean
        Try
            'refuse to authenticate without real credentials - a blank
            'username/password is not a valid QuoteMedia login and should
            'not be sent to the server.
            If String.IsNullOrWhiteSpace(userName) OrElse String.IsNullOrEmpty(password) OrElse String.IsNullOrEmpty(authUrl) Then
                Return False
            End If

            Dim authModel = New AuthenticationModel() With {
                .WmId = wmId,
                .UserName = userName,
                .Password = password
            }

            Dim client = New RestClient()
            Dim request = New RestRequest(authUrl, Method.POST) With {
                .Timeout = timeout
            }
            ' The serialised model is sent as the raw request body with content type
            ' application/json.
            request.AddParameter("application/json", JsonConvert.SerializeObject(authModel), ParameterType.RequestBody)

            Dim response As IRestResponse(Of RestResponse) = client.Execute(Of RestResponse)(request)
            If response.StatusCode <> HttpStatusCode.OK Then
                Logging.LogMessageToFile($"TryAuthenticate: HTTP {response.StatusCode} for user '{userName}' on wmId {wmId}")
                Return False
            End If

            Dim responseModel = JsonConvert.DeserializeObject(Of AuthenticationResponseModel)(response.Content)
            ' Success needs HTTP 200, a code object with value 0 and a non-empty sid; an
            ' unparsable body throws and ends in the catch as False.
            Dim success = responseModel?.Code IsNot Nothing AndAlso responseModel.Code.Value = 0 AndAlso Not String.IsNullOrEmpty(responseModel.Sid)
            Logging.LogMessageToFile($"TryAuthenticate: user '{userName}' on wmId {wmId} -> {If(success, "OK", "failed")}")
            Return success
        Catch ex As Exception
            Logging.LogMessageToFile($"TryAuthenticate error: {ex.Message}")
            Return False
        End Try
    End Function

    Private Function ForceAuthenticate(wmId As String, userName As String, password As String, authUrl As String) As String

        ' The key is built before the checks so that the catch below can drop the entry for this
        ' URL and user.
        Dim key As String = GetKey(authUrl, userName)

        'refuse to authenticate without real credentials - a blank
        'username/password is not a valid QuoteMedia login and should
        'not be sent to the server.
        If String.IsNullOrWhiteSpace(userName) OrElse String.IsNullOrEmpty(password) Then
            Logging.LogMessageToFile("ForceAuthenticate: refusing to authenticate with a blank username or password. QuoteMedia is not configured on this machine.")
            Return Nothing
        End If

        If String.IsNullOrEmpty(authUrl) Then
            Logging.LogMessageToFile("ForceAuthenticate: no authentication URL configured.")
            Return Nothing
        End If

        Try
            Dim authModel = New AuthenticationModel() With {
             .WmId = wmId,
             .UserName = userName,
             .Password = password
         }

            Dim json As String = JsonConvert.SerializeObject(authModel)

            Dim client = New RestClient()
            Dim request = New RestRequest(authUrl, Method.POST)
            request.Timeout = timeout
            request.AddParameter("application/json", json, ParameterType.RequestBody)

            Dim response As IRestResponse(Of RestResponse) = client.Execute(Of RestResponse)(request)

            If response.StatusCode = HttpStatusCode.OK Then
                Dim responseModel = JsonConvert.DeserializeObject(Of AuthenticationResponseModel)(response.Content)
                ' A 200 reply with a non-zero code or no sid is rejected; the exception thrown
                ' here is caught at the end of this method, which removes any cached entry and
                ' returns Nothing.
                If responseModel?.Code Is Nothing OrElse Not responseModel.Code.Value = 0 OrElse String.IsNullOrEmpty(responseModel.Sid) Then
                    Logging.LogMessageToFile($"ForceAuthenticate: auth failed - {response.Content}")
                    Throw New AuthenticationException($"Cannot authenticate to QuoteMedia - {response.Content}")
                End If

                Dim sid As String = responseModel.Sid
                Logging.LogMessageToFile($"ForceAuthenticate: authenticated user '{userName}'")

                ' Replaces any older entry, restarting its 29-minute expiry.
                If sidCache.ContainsKey(key) Then
                    sidCache(key) = New UserSessionInfo(sid)
                Else
                    sidCache.Add(key, New UserSessionInfo(sid))
                End If
                Return sid
            Else
                ' A non-200 status neither throws nor clears the cache; it falls through to the
                ' Nothing result below.
                Logging.LogMessageToFile($"ForceAuthenticate: HTTP {response.StatusCode} for user '{userName}'")
            End If


        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            If sidCache.ContainsKey(key) Then
                sidCache.Remove(key)
            End If
        End Try

        Logging.LogMessageToFile($"ForceAuthenticate: failed for user '{userName}'")
        Return Nothing
    End Function

    Private Function GetKey(authUrl As String, userName As String) As String
        'this avoids conflicts if we connect to different urls with multiple xl addins
        Return $"{authUrl}_{userName}"
    End Function
End Class

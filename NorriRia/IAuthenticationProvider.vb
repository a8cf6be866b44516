''' <summary>
''' Chained With calls supply URL, user and password; GetSid and ForceAuthenticate return strings,
''' and IsSessionValid checks a sid, which is optional.
''' </summary>
Public Interface IAuthenticationProvider
	Function WithAuthenticationUrl(ByVal url As String) As IAuthenticationProvider
	Function WithUser(ByVal user As String) As IAuthenticationProvider
	Function WithPassword(ByVal password As String) As IAuthenticationProvider
	Function GetSid() As String
	Function ForceAuthenticate() As String

	Function IsSessionValid(Optional ByVal sid As String = Nothing) As Boolean
End Interface

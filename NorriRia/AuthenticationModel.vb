''' <summary>
''' JSON body for the sign-in POST, holding the web master ID, user name and password under their
''' wire names.
''' </summary>
Public Class AuthenticationModel
    <Newtonsoft.Json.JsonProperty("wmId")>
    Public Property WmId As String

    <Newtonsoft.Json.JsonProperty("username")>
    Public Property UserName As String

    <Newtonsoft.Json.JsonProperty("password")>
    Public Property Password As String
End Class

''' <summary>
''' Parsed reply from the sign-in POST; callers accept it only when Code.Value is 0 and Sid is
''' non-empty, and ignore ResponseType and Status.
''' </summary>
Public Class AuthenticationResponseModel
    <Newtonsoft.Json.JsonProperty("@c")>
    Public Property ResponseType As String

    <Newtonsoft.Json.JsonProperty("code")>
    Public Property Code As AuthenticationResponseCode

    <Newtonsoft.Json.JsonProperty("sid")>
    Public Property Sid As String

    <Newtonsoft.Json.JsonProperty("status")>
    Public Property Status As String
End Class

''' <summary>
''' Nested status object whose Value of 0 marks a successful sign-in.
''' </summary>
Public Class AuthenticationResponseCode
    <Newtonsoft.Json.JsonProperty("value")>
    Public Property Value As Integer

    <Newtonsoft.Json.JsonProperty("name")>
    Public Property Name As String
End Class

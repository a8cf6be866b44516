Public Class UserSessionInfo
    Public Property Sid As String
    Public Property ExpiredAt As DateTime

    ''' <summary>
    ''' Used by JSON deserialization. A missing ExpiredAt stays MinValue and counts as expired.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(sid As String)
        Me.Sid = sid

        'We set up existation (with some space for margin)
        'along creating a new object
        ExpiredAt = DateTime.Now.AddMinutes(29)

        Logging.LogMessageToFile($"UserSessionInfo: New session created. Expiration set to: {ExpiredAt}")
    End Sub
End Class

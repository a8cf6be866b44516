Namespace NorriRia.Common.Analytics.UptrendDowntrend.Requests
    ''' <summary>
    ''' Each value request here builds {host}b_ud_trend/{symbol}/{segment}?u={user} and varies only
    ''' the final segment. For symbol ABC, GetTrendMaxRequest calls
    ''' {host}b_ud_trend/ABC/trendmax?u={user}.
    ''' </summary>
    Public Class GetTrendLastRequest
        Implements IUptrendDowntrendValueRequest

        ''' <summary>
        ''' Declared without As, so it is typed Object; String.Format still formats the string it
        ''' holds.
        ''' </summary>
        Dim _norriRiaEncryptedUsername
        ''' <summary>
        ''' No separator is inserted before b_ud_trend, so the host must end with a slash or the
        ''' segment fuses onto it.
        ''' </summary>
        Dim _norriRiaHost As String

        ''' <summary>
        ''' Both values are stored as given and nothing is checked, so an empty or Nothing argument
        ''' only shows up in the URL that GetData builds.
        ''' </summary>
        Sub New(norriRiaHost As String, norriRiaEncryptedUsername As String)
            _norriRiaEncryptedUsername = norriRiaEncryptedUsername
            _norriRiaHost = norriRiaHost
        End Sub

        ''' <summary>
        ''' The reply is returned as raw text, and errors are not caught here. The symbol goes in
        ''' unescaped. Instances keep no per-symbol state, so one instance can serve many symbols.
        ''' </summary>
        Public Function GetData(symbol As String) As String Implements IUptrendDowntrendValueRequest.GetData

            ' String.Format writes a Nothing symbol as empty text, giving
            ' {host}b_ud_trend//trendlast?u={user}, and that request is still sent.
            Dim str As String = WebRequestHelper.GetShortString(String.Format("{0}b_ud_trend/{1}/trendlast?u={2}", _
                                                                         _norriRiaHost, _
                                                                         symbol, _
                                                                         _norriRiaEncryptedUsername))
            Return str

        End Function

    End Class

    ''' <summary>
    ''' Same request shape as GetTrendLastRequest, with the trendmax segment.
    ''' </summary>
    Public Class GetTrendMaxRequest
        Implements IUptrendDowntrendValueRequest

        ''' <summary>
        ''' Typed Object for the same reason as the field in GetTrendLastRequest.
        ''' </summary>
        Dim _norriRiaEncryptedUsername
        Dim _norriRiaHost As String

        Sub New(norriRiaHost As String, norriRiaEncryptedUsername As String)
            _norriRiaEncryptedUsername = norriRiaEncryptedUsername
            _norriRiaHost = norriRiaHost
        End Sub

        Public Function GetData(symbol As String) As String Implements IUptrendDowntrendValueRequest.GetData

            Dim str As String = WebRequestHelper.GetShortString(String.Format("{0}b_ud_trend/{1}/trendmax?u={2}", _
                                                                         _norriRiaHost, _
                                                                         symbol, _
                                                                         _norriRiaEncryptedUsername))
            Return str

        End Function

    End Class

    ''' <summary>
    ''' Same request shape as GetTrendMaxRequest, with the trendmin segment.
    ''' </summary>
    Public Class GetTrendMinRequest
        Implements IUptrendDowntrendValueRequest

        Dim _norriRiaEncryptedUsername
        Dim _norriRiaHost As String

        Sub New(norriRiaHost As String, norriRiaEncryptedUsername As String)
            _norriRiaEncryptedUsername = norriRiaEncryptedUsername
            _norriRiaHost = norriRiaHost
        End Sub

        Public Function GetData(symbol As String) As String Implements IUptrendDowntrendValueRequest.GetData

            ' For symbol ABC this calls {host}b_ud_trend/ABC/trendmin?u={user}.
            Dim str As String = WebRequestHelper.GetShortString(String.Format("{0}b_ud_trend/{1}/trendmin?u={2}", _
                                                                         _norriRiaHost, _
                                                                         symbol, _
                                                                         _norriRiaEncryptedUsername))
            Return str

        End Function

    End Class

    ''' <summary>
    ''' The path segment here is signallast, not a trend* name, so the class name does not match the
    ''' path. For symbol ABC this calls {host}b_ud_trend/ABC/signallast?u={user}.
    ''' </summary>
    Public Class GetTrendSignalRequest
        Implements IUptrendDowntrendValueRequest

        Dim _norriRiaEncryptedUsername
        Dim _norriRiaHost As String

        ''' <summary>
        ''' Takes the same two values as the other three requests, so a caller can build all four
        ''' from one host and username pair.
        ''' </summary>
        Sub New(norriRiaHost As String, norriRiaEncryptedUsername As String)
            _norriRiaEncryptedUsername = norriRiaEncryptedUsername
            _norriRiaHost = norriRiaHost
        End Sub

        Public Function GetData(symbol As String) As String Implements IUptrendDowntrendValueRequest.GetData

            ' Returns the reply text unparsed and lets any WebRequestHelper exception reach the
            ' caller, as the other three requests do.
            Dim str As String = WebRequestHelper.GetShortString(String.Format("{0}b_ud_trend/{1}/signallast?u={2}", _
                                                                         _norriRiaHost, _
                                                                         symbol, _
                                                                         _norriRiaEncryptedUsername))
            Return str

        End Function

    End Class

End Namespace

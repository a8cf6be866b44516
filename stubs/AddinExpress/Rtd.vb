' Stand-in for Add-in Express's RTD server module (AddinExpress.RTD.ADXRTDServerModule): it
' answers Excel's RTD(progId, server, strings...) from its topics (RTD/ADXRTDTopic.cs). Host.vb
' (ADXHost) hands Excel's RTD calls to the module whose ProgId is asked for.
Imports System.ComponentModel

Namespace AddinExpress.RTD

    Public Class ADXRTDServerModule
        Inherits Component

        Private Shared _current As ADXRTDServerModule
        Private ReadOnly _topics As New Dictionary(Of String, ADXRTDTopic)(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            _current = Me
        End Sub

        Public Shared ReadOnly Property CurrentInstance As ADXRTDServerModule
            Get
                Return _current
            End Get
        End Property

        ''' <summary>How often (ms) Excel is told to ask again; here Excel asks when it computes.</summary>
        Public Property Interval As Integer

        Public Event OnError(e As ADXErrorEventArgs)

        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function

        ''' <summary>COM registration of the RTD server: there is no registry to write here.</summary>
        Public Shared Sub ADXRTDServerRegister(t As Type)
        End Sub

        Public Shared Sub ADXRTDServerUnregister(t As Type)
        End Sub

        ''' <summary>The value for RTD's strings: the first designer topic whose strings match
        ''' ("*" matches any) serves them; the topic for these strings connects on first use and
        ''' RefreshData gives the value. False when no topic serves the strings.</summary>
        Friend Function TryGetValue(strings As String(), ByRef value As Object) As Boolean
            Dim values = Enumerable.Range(0, 6).Select(Function(i) If(i < strings.Length, If(strings(i), ""), "")).ToArray()
            If strings.Skip(6).Any(Function(s) Not String.IsNullOrEmpty(s)) Then Return False
            Dim key = String.Join(ChrW(0), values)
            Dim topic As ADXRTDTopic = Nothing
            If Not _topics.TryGetValue(key, topic) Then
                Dim template = GetContainer()?.Components.OfType(Of ADXRTDTopic)().FirstOrDefault(
                    Function(t) t.Strings.Zip(values, Function(pattern, asked) If(pattern, "") = "*" OrElse String.Equals(If(pattern, ""), asked, StringComparison.OrdinalIgnoreCase)).All(Function(match) match))
                If template Is Nothing Then Return False
                topic = New ADXRTDTopic(template, values)
                _topics.Add(key, topic)
                Guarded(AddressOf topic.RaiseConnect)
            End If
            Guarded(Sub() topic.Value = topic.RaiseRefreshData())
            value = topic.Value
            Return True
        End Function

        ''' <summary>Disconnects every topic, as Excel does when it lets the server go.</summary>
        Friend Sub Terminate()
            For Each topic In _topics.Values
                Guarded(AddressOf topic.RaiseDisconnect)
            Next
            _topics.Clear()
        End Sub

        ''' <summary>What a topic's handler throws goes to OnError, and on to the host when no
        ''' handler marks it handled; the topic keeps its last value.</summary>
        Private Sub Guarded(action As Action)
            Try
                action()
            Catch ex As Exception
                Dim e As New ADXErrorEventArgs(ex)
                RaiseEvent OnError(e)
                If Not e.Handled Then Throw e.ADXError
            End Try
        End Sub
    End Class

    ''' <summary>An error in a topic's handler: ADXError wraps it as its InnerException.</summary>
    Public Class ADXErrorEventArgs
        Inherits EventArgs
        Public ReadOnly Property ADXError As Exception
        Public Property Handled As Boolean

        Friend Sub New(inner As Exception)
            ADXError = New Exception(inner.Message, inner)
        End Sub
    End Class

End Namespace

' Test helper: starts the local data stand-in (stubs/DataServer) on 127.0.0.1:18765, the port that
' App.config points the add-in's address settings at, for the tests of the "DataServer" collection,
' and stops it after them. The ddfplus stand-in reads its server from DDFPLUS_SERVER.
Imports System.Diagnostics
Imports System.IO
Imports System.Net.Sockets
Imports Xunit

<CollectionDefinition("DataServer")>
Public Class DataServerCollection
    Implements ICollectionFixture(Of DataServerFixture)
End Class

Public Class DataServerFixture
    Implements IDisposable

    Public Const Port As Integer = 18765
    Public Shared ReadOnly Root As String = $"http://127.0.0.1:{Port}/"
    Private ReadOnly _server As Process

    Public Sub New()
        Dim folder = New DirectoryInfo(Path.GetDirectoryName(GetType(DataServerFixture).Assembly.Location))
        While folder IsNot Nothing AndAlso Not File.Exists(Path.Combine(folder.FullName, "NorriRia.sln"))
            folder = folder.Parent
        End While
        If folder Is Nothing Then Throw New FileNotFoundException("No NorriRia.sln above the test assembly.")
        Dim exe = Path.Combine(folder.FullName, "stubs", "DataServer", "bin", "Debug", "net48", "DataServer.exe")
        Environment.SetEnvironmentVariable("DDFPLUS_SERVER", $"127.0.0.1:{Port}")
        ' Both its outputs go through this process, so that the server holds no handle on the runner's
        ' own output even if this process ends without stopping it.
        _server = Process.Start(New ProcessStartInfo("mono", $"""{exe}"" {Port}") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        AddHandler _server.ErrorDataReceived, Sub(s, e) If e.Data IsNot Nothing Then Console.Error.WriteLine(e.Data)
        _server.BeginOutputReadLine()
        _server.BeginErrorReadLine()
        Dim deadline = Date.UtcNow.AddSeconds(30)
        Do
            Try
                Using client As New TcpClient()
                    client.Connect("127.0.0.1", Port)
                    Return
                End Using
            Catch ex As SocketException
                If _server.HasExited OrElse Date.UtcNow > deadline Then
                    Dispose()
                    Throw New InvalidOperationException($"The DataServer ({exe}) does not answer on port {Port}.", ex)
                End If
                Threading.Thread.Sleep(200)
            End Try
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _server.HasExited Then
            _server.Kill()
            _server.WaitForExit(5000)
        End If
        _server.Dispose()
    End Sub
End Class

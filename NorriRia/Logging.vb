''' <summary>
''' Appends timestamped lines to NorriRiaLog.txt in the add-in temp folder and renames the file once
''' it grows past 2 MB.
''' </summary>
Module Logging
    ''' <summary>
    ''' 2097152 bytes is 2 MB; once an append pushes the file past this, the file is renamed.
    ''' </summary>
    Private Const MaxFileSize As Integer = 2097152
    ''' <summary>
    ''' One lock for all callers, so concurrent appends, the size check and the rename cannot
    ''' interleave.
    ''' </summary>
    Private _loggingLock As Object = New Object()

    Public Sub LogMessageToFile(ByVal msg As String)
        SyncLock _loggingLock
            ' Any failure, such as a missing folder or a locked file, is swallowed so that logging
            ' does not throw into the caller.
            Try
                If String.IsNullOrWhiteSpace(msg) Then Return
                Dim version As String = ""
                Dim line As String
                Dim logPath As String
                ' The version prefix is best-effort; if the lookup fails, the line is written
                ' without it.
                Try
                    version = "v" + FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly().Location).ProductVersion + ": "
                Catch ex As Exception
                End Try
                line = String.Format("{0:G} - {1}{2}", Date.Now, version, msg)
                logPath = IO.Path.Combine(XLLModule1.XLLContainer.GetTempFolder(), "NorriRiaLog.txt")
                Using writer As IO.StreamWriter = IO.File.AppendText(logPath)
                    writer.WriteLine(line)
                End Using
                If IO.File.Exists(logPath) Then
                    Dim info As New IO.FileInfo(logPath)
                    ' Size is checked after the append, so the line that crosses the limit ends up
                    ' in the renamed file, and the next call creates a fresh NorriRiaLog.txt.
                    If info.Length > MaxFileSize Then
                        IO.File.Move(logPath, IO.Path.Combine(XLLModule1.XLLContainer.GetTempFolder(), "NorriRiaLog_" + Date.Now.ToString("yyyyMMddhhmmss") + ".txt"))
                    End If
                End If
            Catch ex As Exception
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Builds a multi-line exception report and writes it through the string overload as one entry,
    ''' sharing its lock and size check.
    ''' </summary>
    Public Sub LogMessageToFile(ByRef e As Exception, Optional ByVal additionalInfo As String = Nothing)
        Try
            If e Is Nothing Then Return
            Dim sb As New System.Text.StringBuilder()
            Dim proc As Process = Process.GetCurrentProcess()
            sb.AppendLine(String.Format("Process: {0} - {1}", proc.ProcessName, proc.Id))
            sb.AppendLine(String.Format("{0}: {1}", e.GetType().Name, e.Message))
            If Not String.IsNullOrWhiteSpace(e.StackTrace) Then sb.AppendLine("Stack Trace = " + e.StackTrace)
            If Not String.IsNullOrWhiteSpace(e.Source) Then sb.AppendLine("Source = " + e.Source)
            If Not String.IsNullOrWhiteSpace(additionalInfo) Then sb.AppendLine(String.Format("Additional Info: {0}", additionalInfo))
            Dim inner As Exception = e.InnerException
            Dim level As Integer = 1
            ' Inner exceptions are numbered from 1 and only their messages are recorded.
            While inner IsNot Nothing
                sb.AppendLine(String.Format("Inner Exception {0}: {1}", level, inner.Message))
                level += 1
                inner = inner.InnerException
            End While
            LogMessageToFile(sb.ToString())
        Catch ex As Exception
        End Try
    End Sub
End Module

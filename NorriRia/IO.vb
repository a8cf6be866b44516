' Stores and retrieves string content as gzip-compressed ".dat" files in the add-in's temp folder,
' keyed by name. Save, load and clear all build the path through one helper and hold one shared
' lock, so they run one at a time within the process. Failures are logged and returned as False or
' Nothing rather than thrown.
Imports System.IO
Imports System.IO.Compression
Public Module IOHelper

    ''' <summary>
    ''' Shared by all three public functions, so a load in this process never reads a file that a
    ''' save is still writing.
    ''' </summary>
    Private _fileLock As New Object

    Private Function GetFilePath(fileName) As String
        ' For example, fileName "prices" resolves to "prices.dat" inside the temp folder.
        Return Path.Combine(XLLModule1.XLLContainer.GetTempFolder(), String.Format("{0}.dat", fileName))
    End Function

    ''' Save the given content to a compressed file on disk
    Public Function SaveToFile(fileName As String, content As String) As Boolean
        Try
            SyncLock _fileLock
                Dim filePath = GetFilePath(fileName)

                ' FileMode.Create truncates any existing file, so each save replaces earlier
                ' content rather than appending.
                Using wfs = New FileStream(filePath, FileMode.Create)
                    Using gzs = New GZipStream(wfs, CompressionMode.Compress)
                        Using sw = New StreamWriter(gzs)
                            sw.Write(content)
                        End Using
                    End Using
                End Using

                ' Reached only after all three streams are disposed, so the gzip trailer is
                ' written before success is reported.
                Return True
            End SyncLock
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Console.WriteLine("Failed to save file. Reason: " & ex.Message)
        End Try
        Return False
    End Function

    ''' Read the contents of a file (if the file exists)
    Public Function LoadFromFile(fileName As String) As String
        Try
            SyncLock _fileLock
                Dim filePath = GetFilePath(fileName)
                ' A missing file falls through to Return Nothing, the same result as a read
                ' failure.
                If System.IO.File.Exists(filePath) Then
                    Using rfs = New FileStream(filePath, FileMode.Open)
                        Using gzs = New GZipStream(rfs, CompressionMode.Decompress)
                            Using sr = New StreamReader(gzs)
                                Return sr.ReadToEnd()
                            End Using
                        End Using
                    End Using
                End If
            End SyncLock
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Console.WriteLine("Failed to read file. Reason: " & ex.Message)
        End Try
        Return Nothing
    End Function

    Public Function ClearFile(fileName As String) As Boolean
        Try
            SyncLock _fileLock
                Dim filePath = GetFilePath(fileName)
                ' A missing file gives False, just as an error does.
                If System.IO.File.Exists(filePath) Then
                    System.IO.File.Delete(filePath)
                    Return True
                End If
            End SyncLock
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Console.WriteLine("Failed to clear file. Reason: " & ex.Message)
        End Try
        Return False
    End Function

End Module

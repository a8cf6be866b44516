Imports System.IO

Module file_and_dict_interactions
    ''' <summary>
    ''' Returns False if either GrantAccess or the write throws; each failure is shown in a message
    ''' box, and the write is still attempted after an access failure.
    ''' </summary>
    Function dict_to_file(dict As Dictionary(Of String, String), file__1 As String) As Boolean
        Dim operationcompleted As Boolean = True
        Try
            GrantAccess(file__1)
        Catch ex As Exception
            operationcompleted = False
            MsgBox(ex.Message)
        End Try
        Try
            Dim fs As New FileStream(file__1, FileMode.OpenOrCreate)
            Dim writer As New BinaryWriter(fs)
            ' File layout is an Int32 entry count followed by each key and value as BinaryWriter
            ' length-prefixed strings; dict_from_file reads this same order back.
            writer.Write(dict.Count)

            For Each kvp In dict
                writer.Write(kvp.Key)
                writer.Write(kvp.Value)
            Next

            writer.Flush()
            writer.Close()
            writer.Dispose()
            fs.Close()
            fs.Dispose()
        Catch ex As Exception
            operationcompleted = False
            MsgBox(ex.Message)
        End Try
        Return operationcompleted
    End Function

    Function dict_from_file(file__1 As String) As Dictionary(Of String, String)
        'returns key value pair local.
        Try
            GrantAccess(file__1)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            Dim output As New Dictionary(Of String, String)
            ' OpenOrCreate makes an empty file when none exists, so the ReadInt32 below hits end
            ' of stream; the exception is logged and an empty dictionary is returned.
            Using fs As New FileStream(file__1, FileMode.OpenOrCreate)
                Using reader As BinaryReader = New BinaryReader(fs)
                    Dim outputcount As Integer = reader.ReadInt32
                    For i As Integer = 0 To outputcount - 1
                        Dim dkey As String = reader.ReadString
                        Dim dvalue As String = reader.ReadString
                        ' Add throws on a repeated key, which also ends in the empty dictionary
                        ' returned below rather than a partial one.
                        output.Add(dkey, dvalue)
                    Next
                    reader.Close()
                    reader.Dispose()
                End Using
                fs.Close()
                fs.Dispose()
                Return output
            End Using
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try
        Return New Dictionary(Of String, String)
    End Function

    Sub write_to_dict(write_on_dict As Dictionary(Of String, String), MyKey As String, MyValue As String)
        ' The indexer adds a missing key or overwrites an existing value.
        write_on_dict(MyKey) = MyValue
    End Sub

    Function value_from_dict(mykey As String, dict_to_get_value_from As Dictionary(Of String, String)) As String
        ' Throws KeyNotFoundException when the key is absent; use key_in_dict first to avoid that.
        value_from_dict = dict_to_get_value_from(mykey)
    End Function

    Function key_in_dict(mykey As String, dict_to_get_value_from As Dictionary(Of String, String)) As Boolean
        If dict_to_get_value_from.ContainsKey(mykey) Then Return True
        Return False
    End Function


    Sub write_to_pass_settings_file(mykey As String, myvalue As String)
        Dim settings_file As String = AddinModule.GetTempFolder() & "\\disk_settings.bin"
        Dim my_disk_dict As Dictionary(Of String, String) = dict_from_file(settings_file)
        write_to_dict(my_disk_dict, mykey, myvalue)
        dict_to_file(my_disk_dict, settings_file)
    End Sub

    Sub load_default_settings()
    End Sub

    Function default_value_of(mykey As String) As String
        ' An empty key yields ""; any other key leaves the result at the String default, Nothing.
        If mykey = "" Then
            default_value_of = ""
        End If
    End Function
End Module

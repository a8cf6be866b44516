' Posts a message, optionally with an image, to the StockTwits message-create endpoint and reports
' the outcome in a message box. The message and access token travel in the query string, and the
' image goes as a multipart form part.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports NorriRia.Common

Partial Public Class AddinModule


    ''' <summary>
    ''' Proccessing the Post for Social Media
    ''' </summary>
    ''' <param name="message_to_post"></param>
    ''' <param name="access_token"></param>
    ''' <param name="img_file_name"></param>
    Public Async Function PostStockTweet(message_to_post As String, access_token As String, Optional img_file_name As String = "") As Threading.Tasks.Task
        Using client As New HttpClient()
            Using form As New MultipartFormDataContent()
                ' The base URL comes from the NorriRia.StockTwitsUrl app setting and falls back to
                ' the public API host when that key is absent. Only the body is URL-encoded; the
                ' token is appended as given.
                Dim url = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.StockTwitsUrl"), "https://api.stocktwits.com/") & "api/2/messages/create.json?" &
                           "access_token=" & access_token & "&body=" & Web.HttpUtility.UrlEncode(message_to_post)
                'Tweet with an image
                If Not String.IsNullOrEmpty(img_file_name) Then
                    ' ReadAllBytes throws if the path is missing or unreadable, and that exception
                    ' surfaces through the returned Task.
                    Dim bytes = System.IO.File.ReadAllBytes(img_file_name)
                    Dim content As HttpContent = New ByteArrayContent(bytes)
                    Dim imgname As String = System.IO.Path.GetFileName(img_file_name)
                    content.Headers.ContentType = New MediaTypeHeaderValue("image/jpg")
                    form.Add(content, "chart", imgname)
                End If
                AsyncWorker.EnsureSynchronizationContextExists()
                Dim text As String = Nothing
                Using response =
                    Await client.PostAsync(url, form)
                    AsyncWorker.EnsureSynchronizationContextExists()
                    Using stream As IO.Stream = Await response.Content.ReadAsStreamAsync()
                        Using reader As New IO.StreamReader(stream)
                            text = reader.ReadToEnd()
                        End Using
                    End Using
                End Using
                ' Success is judged only by whether the response text contains the lowercase word
                ' "error"; the HTTP status code is not examined.
                If text.Contains("error") Then
                    MsgBox(text)
                Else
                    MsgBox("Posted")
                End If
            End Using
        End Using
    End Function


End Class

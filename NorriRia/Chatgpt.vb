Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json.Linq

Public Module Chatgpt

    ''' <summary>
    ''' Blocks the caller until the test ends. Every outcome of the request is shown in a message
    ''' box.
    ''' </summary>
    Public Sub CheckConnection(apikey As String, apiUrl As String, apiModel As String)
        ' Test the connection
        Dim testTask = TestChatGPTConnectionAsync(apikey, apiUrl, apiModel)
        ' Errors raised before the request is sent come out here wrapped in an AggregateException.
        testTask.Wait()
    End Sub

    ' Asynchronous function to send POST requests to the OpenAI API
    Public Async Function TestChatGPTConnectionAsync(apikey As String, apiUrl As String, apiModel As String) As Task
        Console.WriteLine("Testing connection to OpenAI...")
        ' Create an HTTP client to send requests to the API
        Using httpClient As New HttpClient()
            httpClient.DefaultRequestHeaders.Add("Authorization", "Bearer " & apikey)

            ' Minimal payload with no data sent to OpenAI
            apiModel = If(String.IsNullOrEmpty(apiModel), "gpt-4o", apiModel)

            ' max_tokens of 5 keeps the test reply as short as possible.
            Dim payload As String = "{
                ""model"": """ & apiModel & """,
                ""messages"": [
                    {""role"": ""user"", ""content"": ""Test connection""}
                ],
                ""max_tokens"": 5
            }"

            Dim content As New StringContent(payload, Encoding.UTF8, "application/json")

            Try
                ' Send the POST request to the OpenAI API
                Dim response As HttpResponseMessage = Await httpClient.PostAsync(apiUrl, content).ConfigureAwait(False)

                ' Check if the response is successful
                If response.IsSuccessStatusCode Then
                    ' Success: Provide connection information
                    MsgBox("Successfully connected to OpenAI.")
                Else
                    ' Error: Extract the error message from the response
                    Dim responseBody As String = Await response.Content.ReadAsStringAsync().ConfigureAwait(False)
                    ' A body that is not JSON, or has no "error" field, throws here and is
                    ' reported by the general catch below.
                    Dim json As JObject = JObject.Parse(responseBody)
                    Dim errorMessage As String = json("error").ToString()

                    ' Display the error message if the connection fails
                    MsgBox($"Failed to connect to OpenAI. Error : {errorMessage}")
                End If
            Catch ex As Exception
                ' Handle general errors that may occur during the connection (e.g., network issues)
                MsgBox("An error occurred while connecting to OpenAI: " & ex.Message)
            End Try

        End Using

    End Function

End Module

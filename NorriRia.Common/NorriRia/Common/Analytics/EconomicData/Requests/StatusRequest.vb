Imports Newtonsoft.Json
Imports NorriRia.Common.NorriRia.Common.Analytics.EconomicData.Models

Namespace NorriRia.Common.Analytics.EconomicData.Requests
    ''' <summary>
    ''' Reads the service status through BaseRequest and returns the JSON reply as a StatusModel.
    ''' </summary>
    Public Class StatusRequest
        Inherits BaseRequest(Of StatusModel)

        ''' <summary>
        ''' Unlike ObservationValueRequest, this passes no path arguments to the base.
        ''' </summary>
        Sub New(norriRiaHost As String, norriRiaEncryptedUsername As String, endpoint As String)
            MyBase.New(norriRiaHost, norriRiaEncryptedUsername, endpoint)
        End Sub

        Public Overrides Function GetData() As StatusModel
            Try
                ' Forces the path to .../{endpoint}/US/status/none. Constructor arguments never
                ' reach this request, and any failure returns Nothing.
                Dim data As String = GetDataString("status")
                ' Under Newtonsoft's default settings, reply fields with no matching StatusModel
                ' property are ignored, while malformed JSON throws into the Catch.
                Return JsonConvert.DeserializeObject(Of StatusModel)(data)

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class

End Namespace

Namespace NorriRia.Common.Analytics.EconomicData.Requests
    Public Class ObservationValueRequest
        Inherits BaseRequest(Of Object)

        Sub New(norriRiaHost As String,
                norriRiaEncryptedUsername As String,
                endpoint As String,
                ByVal ParamArray args() As String)

            MyBase.New(norriRiaHost, norriRiaEncryptedUsername, endpoint, args)
        End Sub

        ''' <summary>
        ''' Returns a boxed Double, or the string "NA" when the reply isn't numeric or the request
        ''' fails. Callers must check the type.
        ''' </summary>
        Public Overrides Function GetData() As Object

            Try
                Dim data As String = GetDataString(_arguments)
                Dim value As Double
                ' Parsing uses the current culture's number format.
                If Double.TryParse(data, value) Then
                    Return value
                Else
                    Return "NA"
                End If

            Catch ex As Exception
                Return "NA"
            End Try

        End Function

    End Class

End Namespace

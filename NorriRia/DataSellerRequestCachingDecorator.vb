' Wraps another IDataSellerRequest and forwards each argument and the GetData call to it
' unchanged. It also records every argument in a case-insensitive dictionary.
Imports NorriRia.Common

Public Class DataSellerRequestCachingDecorator
    Implements IDataSellerRequest

    Private ReadOnly _originalRequest As IDataSellerRequest

    Private _arguments As New Dictionary(Of String, String)(StringComparer.InvariantCultureIgnoreCase)

    Public Sub New(ByRef originalRequest As IDataSellerRequest)
        _originalRequest = originalRequest
    End Sub

    Public Sub WithArgument(argumentName As String, value As String) Implements IDataSellerRequest.WithArgument
        ' Dictionary.Add throws on a repeated name, compared ignoring case, so a duplicate
        ' argument fails here before it reaches the wrapped request.
        _arguments.Add(argumentName, value)
        _originalRequest.WithArgument(argumentName, value)
    End Sub
    Public Function GetData() As DataTable Implements IDataSellerRequest.GetData
        Return _originalRequest.GetData()
    End Function
End Class

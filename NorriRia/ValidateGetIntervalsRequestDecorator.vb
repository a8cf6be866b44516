''' <summary>
''' Restricts a getIntervals request to its accepted argument names before they reach the wrapped
''' request. The lookup ignores case and rewrites the name to the listed form, for instance
''' "marketsession" to "marketSession". Unknown names throw ArgumentException, so a bad name fails
''' when it is added rather than when the data is fetched. GetData adds no behaviour and returns the
''' inner result.
''' </summary>
Public Class ValidateGetIntervalsRequestDecorator
    Implements IDataSellerRequest

    Private ReadOnly _originalRequest As IDataSellerRequest
    Private _validArguments() As String = {
        "symbol",
        "interval",
        "marketSession",
        "entmax",
        "includeNullIntervals",
        "start",
        "end",
        "adjusted",
        "unadjusted",
        "exclude",
        "timezone",
        "webmasterId"
    }

    Public Sub New(ByRef originalRequest As IDataSellerRequest)
        _originalRequest = originalRequest
    End Sub

    Public Sub WithArgument(argumentName As String, value As String) Implements IDataSellerRequest.WithArgument
        Dim argument As String = GetValidArgumentName(argumentName)

        If String.IsNullOrEmpty(argument) Then
            Throw New ArgumentException($"Argument {argumentName} is not valid.")
        End If

        _originalRequest.WithArgument(argument, value)
    End Sub

    Public Function GetData() As DataTable Implements IDataSellerRequest.GetData
        Return _originalRequest.GetData()
    End Function

    Private Function GetValidArgumentName(name As String) As String
        Return _validArguments.FirstOrDefault(Function(x) x.Equals(name, StringComparison.InvariantCultureIgnoreCase))
    End Function

End Class

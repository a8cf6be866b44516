''' <summary>
''' Builds an IDataSellerRequest for a given function name string.
''' </summary>
Public Interface IRequestFactory
	Function CreateRequest(functionName As String) As IDataSellerRequest

End Interface

''' <summary>
''' Takes named string arguments through WithArgument and gives its result as a DataTable.
''' </summary>
Public Interface IDataSellerRequest
	Function GetData() As DataTable
	Sub WithArgument(argumentName As String, value As String)
End Interface

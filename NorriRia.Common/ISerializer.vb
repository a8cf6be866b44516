' Contract for turning a text stream into a DataTable.
Imports System.IO

Public Interface ISerializer
	Function Deserialize(ByRef oStreamReader As StreamReader) As System.Data.DataTable

End Interface

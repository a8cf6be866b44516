' Generic data sources: one takes no argument and one is keyed by a symbol string.
Namespace NorriRia.Common.Analytics
	Public Interface IDataRequest(Of Out T)
		Function GetData() As T
	End Interface

	Public Interface ISymbolDataRequest(Of T)
		Function GetData(symbol As String) As T
	End Interface
End Namespace

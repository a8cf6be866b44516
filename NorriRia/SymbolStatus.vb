''' <summary>
''' Symbol states returned by IRtdClient and IDataSeller status getters; Online is zero.
''' </summary>
Public Enum SymbolStatus
	Online
	Invalid
	Rejected
	Offline
	Requested
End Enum

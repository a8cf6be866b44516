''' <summary>
''' Indicates the history load state
''' </summary>
''' <remarks></remarks>
Public Enum RtiHistoryStatus
	''' <summary>
	''' NotRequested is the implicit 0, the default before any load.
	''' </summary>
	NotRequested
	Loading
	Loaded
	Failed
End Enum

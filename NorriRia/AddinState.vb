''' <summary>
''' Add-in states: idle, or in an initial or finishing recalculation.
''' </summary>
Public Enum AddinState
	Idle
	InitialReCalculation
	FinishingReCalculation
End Enum

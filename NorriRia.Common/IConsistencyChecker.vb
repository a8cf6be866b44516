''' <summary>
''' A check reports success and its errors; a checker collects checks and is itself a check.
''' </summary>
Public Interface IConsistencyCheck
	Function IsOk() As Boolean
	Function GetErrors() As ConsistencyException()
End Interface

Public Interface IConsistencyChecker
	Inherits IConsistencyCheck
	Sub AddCheck(ByRef consistencyCheck As IConsistencyCheck)
	Sub Clear()
End Interface

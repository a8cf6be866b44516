''' <summary>
''' A single operation with no arguments and no result, started by Run.
''' </summary>
Public Interface IAction
	Sub Run()
End Interface

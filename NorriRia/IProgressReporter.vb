''' <summary>
''' Reports the progress of a named job through Init, integer SetProgress values, then Done.
''' </summary>
Public Interface IProgressReporter
	Sub Init(ByVal jobName As String)
	Sub SetProgress(ByVal progress As Integer)
	Sub Done()
End Interface

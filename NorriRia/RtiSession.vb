''' <summary>
''' Names three sessions, Pre, Regular and Post, numbered 0 to 2.
''' </summary>
Public Enum RtiSession
	Pre
	Regular
	Post
End Enum

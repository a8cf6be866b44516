''' <summary>
''' ISO – 3166 standard
''' </summary>
''' <remarks></remarks>
Public Enum CountryCode
	US = 1
	''' <summary>
	''' IN is bracketed because In is a Visual Basic keyword.
	''' </summary>
	[IN] = 2
End Enum

''' <summary>
''' Identifies the possible providers of market data
''' </summary>
''' <remarks></remarks>
Public Enum DataSellerCode
	''' <summary>
	''' Numbering starts at 1, so 0 matches no provider.
	''' </summary>
	QuoteMedia = 1
	Barchart = 2
	Intrinio = 3
End Enum

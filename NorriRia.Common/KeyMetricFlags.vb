''' <summary>
''' Key metrics the ribbon inserts as worksheet formulas: each member's name is the name of the
''' worksheet function that returns that metric.
''' </summary>
Public Enum KeyMetricFlags
	Last
	Ask
	Bid
	Change
	Volume
	PreviousClose
	OptionSymbol
	QM_Stream_Open
	QM_Stream_Last
	QM_Stream_Bid
	QM_Stream_Ask
	QM_Stream_High
	QM_Stream_Low
	QM_Stream_Change
	QM_Stream_PercentageChange
	QM_Stream_Volume
	QM_Stream_PreviousClose
	QM_Stream_PreMarketChange
	QM_Stream_PostMarketChange
	QM_Stream_PostMarketPercentChange
End Enum

Imports System
Imports System.Collections.Generic

Public Enum TechnicalIndicators 'Do not remove existing indicator in the enum list otherwise the workbook which has been already created will brake
	SimpleMovingAverage
	RelativeStrengthIndex
	ExponentialMovingAverage
	StreamingField
	Time
	Open
	High
	Low
	Close
	Volume
	PriceAtMinute
	VolumeAtMinute
	PriceChangeFromMinute
	PriceChangePercentFromMinute
	PriceXMinAgo
	PriceChangeXMinAgo
	PriceChangePctXMinAgo
	HighestPriceXMin
	LowestPriceXMin
	MACD_Line
	MACD_Signal
	MACD_Histogram
	BollingerUpper
	BollingerMiddle
	BollingerLower
	ATR
	StochasticK
	StochasticD
	ADX
	VWAP
	OBV
	MFI
	''' <summary>
	''' Add new indicators only after the last member, since values come from position starting at
	''' 0.
	''' </summary>
	AD
End Enum

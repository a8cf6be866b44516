' Numbers trading platforms, Tradier classes and trading durations from 1, keeping lowercase
' member names as written.
Imports NorriRia.Forms.iRD

Public Enum TradingPlatform
	Orion = 1
	Tradier = 2
	ThinkOrSwim = 3
End Enum

Public Enum TradierClasses
	equity = 1
	options = 2
	combo = 3
	multileg = 4
End Enum

Public Enum TradingDuration
	day = 1
	gtc = 2
	pre = 3
	post = 4
	ext_am = 5
	ext_pm = 6
	extended_hours = 7
	gtc_extended = 8
End Enum

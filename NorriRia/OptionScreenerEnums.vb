''' <summary>
''' Holds the enums an option screener filters and lays out its columns with, plus an extension that
''' turns an enum member into display text. MoneyOption sets Any to zero explicitly. The other enums
''' here give values only where it matters. ToDescriptionString reads a member's Description
''' attribute and falls back to the member's own name, so enums with and without descriptions can
''' both use it.
''' </summary>
Public Enum MoneyOption As Integer
	Any = 0
	InTheMoney = 1
	OutOfTheMoney = 2
End Enum

''' <summary>
''' No values are given, so members count from 0 in declaration order, and moving one shifts the
''' numbers of those after it; names keep their mixed case when turned into strings.
''' </summary>
Public Enum OptionScreenerColumns
	symbolstring
	callput
	expirydate
	strike
	Underlying
	UnderlyingPrice
	bid
	ask
	last
	delta
	gamma
	theta
	rho
	vega
	prevclose
	openinterest
	open
	low
	lasttradedatetime
	high
	contractvolume
	contractlow
	contracthigh
	changepercent
	change
	bidsize
	asksize
	Spread
End Enum


''' <summary>
''' Implicit values: ANY is 0, STAN is 1, WEEK is 2; none carries a Description, so
''' ToDescriptionString returns the names.
''' </summary>
Public Enum OptionType
	ANY
	STAN
	WEEK
End Enum

''' <summary>
''' Above members hold 1 to 10 and below members 11 to 20, so a below value is ten plus the strike
''' count, for example ThreeStrikeBelowUnderlyingPrice is 13; Any is 0 and Custom 21.
''' </summary>
Public Enum NearestStrikeType
	<ComponentModel.Description("Any")> Any = 0
	<ComponentModel.Description("1 Strike Above Underlying Price")> OneStrikeAboveUnderlyingPrice = 1
	<ComponentModel.Description("2 Strikes Above Underlying Price")> TwoStrikeAboveUnderlyingPrice = 2
	<ComponentModel.Description("3 Strikes Above Underlying Price")> ThreeStrikeAboveUnderlyingPrice = 3
	<ComponentModel.Description("4 Strikes Above Underlying Price")> FourStrikeAboveUnderlyingPrice = 4
	<ComponentModel.Description("5 Strikes Above Underlying Price")> FiveStrikeAboveUnderlyingPrice = 5
	<ComponentModel.Description("6 Strikes Above Underlying Price")> SixStrikeAboveUnderlyingPrice = 6
	<ComponentModel.Description("7 Strikes Above Underlying Price")> SevenStrikeAboveUnderlyingPrice = 7
	<ComponentModel.Description("8 Strikes Above Underlying Price")> EightStrikeAboveUnderlyingPrice = 8
	<ComponentModel.Description("9 Strikes Above Underlying Price")> NineStrikeAboveUnderlyingPrice = 9
	<ComponentModel.Description("10 Strikes Above Underlying Price")> TenStrikeAboveUnderlyingPrice = 10
	<ComponentModel.Description("1 Strike Below Underlying Price")> OneStrikeBelowUnderlyingPrice = 11
	<ComponentModel.Description("2 Strike Below Underlying Price")> TwoStrikeBelowUnderlyingPrice = 12
	<ComponentModel.Description("3 Strike Below Underlying Price")> ThreeStrikeBelowUnderlyingPrice = 13
	<ComponentModel.Description("4 Strike Below Underlying Price")> FourStrikeBelowUnderlyingPrice = 14
	<ComponentModel.Description("5 Strike Below Underlying Price")> FiveStrikeBelowUnderlyingPrice = 15
	<ComponentModel.Description("6 Strike Below Underlying Price")> SixStrikeBelowUnderlyingPrice = 16
	<ComponentModel.Description("7 Strike Below Underlying Price")> SevenStrikeBelowUnderlyingPrice = 17
	<ComponentModel.Description("8 Strike Below Underlying Price")> EightStrikeBelowUnderlyingPrice = 18
	<ComponentModel.Description("9 Strike Below Underlying Price")> NineStrikeBelowUnderlyingPrice = 19
	<ComponentModel.Description("10 Strike Below Underlying Price")> TenStrikeBelowUnderlyingPrice = 20
	<ComponentModel.Description("Custom")> Custom = 21
End Enum

Public Module EnumExtensions
	''' <summary>
	''' The text of the member's Description attribute, or its name when it has none.
	''' </summary>
	<Runtime.CompilerServices.Extension()>
	Public Function ToDescriptionString(value As [Enum]) As String
		' The member is found as a field of its enum type by the name ToString returns for it.
		Dim field = value.GetType().GetField(value.ToString())
		' TryCast leaves Nothing when the field carries no DescriptionAttribute.
		Dim description = TryCast(Attribute.GetCustomAttribute(field, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute)
		' For example, NearestStrikeType.OneStrikeAboveUnderlyingPrice gives "1 Strike Above
		' Underlying Price", while MoneyOption.InTheMoney has no attribute and gives "InTheMoney".
		Return If(description Is Nothing, value.ToString(), description.Description)
	End Function
End Module

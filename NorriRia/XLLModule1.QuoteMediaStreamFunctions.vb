' Exposes Excel worksheet functions that return market data for a symbol, mostly by delegating to
' the shared QuoteMedia and Intrinio clients held in publicvars and to price helpers defined
' elsewhere in the class. Most functions first run ExcelHelper.CheckSymbol and return "NA" when it
' fails, then hand a fixed metric name to QM_Stream_Value for streaming fields or QM_Value for
' snapshot fields. StrikeNext has its own logic: it validates an optional expiry with
' TryReadExpiration and tries the streaming RtiOptionCall first. Only when that answers "#SERVER",
' or streaming is inactive, does it fetch the last price and build a server route through
' ServerStrikeSpec, with StrikeOrNA normalising every strike it returns. The option-symbol
' functions build, detect and convert option symbol text, returning failures as message text in
' the cell.
#Region "Imports"
Imports System.Globalization

Imports AddinExpress.MSO
Imports AddinExpress.XL

Imports System.Timers
Imports LogicNP
Imports DevExpress.Utils

Imports System.Text

Imports NorriRia.Common.Classes
Imports System.IO.Compression
Imports NorriRia.Properties
Imports Newtonsoft.Json.Linq
Imports Tweetinvi
Imports Tweetinvi.Core.Interfaces.Models
Imports Tweetinvi.Models
Imports NorriRia.Common.Utils
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports System.Net.Http.Headers

Imports NorriRia.Utilities
Imports NorriRia.Utilities.OptionSymbols

Imports System.Windows
Imports TA_Lib_Core

#End Region

Partial Public Class XLLModule1
	Inherits AddinExpress.MSO.ADXXLLModule

	Partial Friend Class XLLContainer

#Region "RtiStrike/RtiStrikeNext - server-side strike expressed relative to spot"

		''' <summary>
		''' Next strike above (or below) spot for an underlying.
		''' <paramref name="NumberOfStrike"/> may be numeric (0 = first strike above
		''' spot, 1 = second above, -1 = first below), "atm", or an itm_/otm_ code
		''' such as itm_c_1. The server resolves the strike from the last price.
		''' <para/>
		''' Optional <paramref name="ExpirationDate"/> pins the call to one expiry.
		''' It may be omitted or left empty, a DATE (or its serial number) or a
		''' "yyyy-MM-dd" string; an invalid or past date returns NA.
		''' </summary>
		Public Shared Function StrikeNext(ByVal Symbol As String, ByVal NumberOfStrike As String, Optional ExpirationDate As Object = Nothing) As Object
			' The whole body is wrapped so that any exception, whether from the checks, the
			' streaming call or the web requests, is logged and shows in the cell as "NA".
			Try
				If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
				If Not Licensing.IsLicenseValid() Then Return msg
				' A Nothing argument is treated like an empty string, and because of the trim,
				' blank text such as "  " also falls back to "0".
				Dim numSpec As String = If(NumberOfStrike, "").Trim()
				If numSpec = "" Then numSpec = "0" ' default: first strike above spot
				' Optional explicit ExpirationDate (pins every call to one expiry).
				Dim expirationSpec As String = ""
				' TryReadExpiration leaves expirationSpec empty for an omitted or blank date and
				' fills it with yyyy-MM-dd text otherwise. A False result (bad type, bad serial,
				' unparseable or past date) ends the call before any network work.
				If Not TryReadExpiration(ExpirationDate, expirationSpec) Then
					Return "NA"
				End If

				' Streaming path: use the RTI option call unless it defers to the server.
				If publicvars.QuoteMedia IsNot Nothing AndAlso publicvars.QuoteMedia.IsActive Then
					' RtiOptionCall receives the defaulted code and the expiry text. Only the
					' exact string "#SERVER" falls through to the server route; any other result,
					' including 0 or a non-numeric string, is final and passes through StrikeOrNA.
					Dim rtiStrike As Object = RtiOptionCall(Symbol, numSpec, expirationSpec)
					If TypeOf rtiStrike IsNot String OrElse CType(rtiStrike, String) <> "#SERVER" Then _
						Return StrikeOrNA(rtiStrike)
				End If

				' The last price is fetched first because ServerStrikeSpec anchors every relative
				' code on it. StrikeOrNA turns a positive numeric reply into a Double and anything
				' else, including a "0" reply, into "NA".
				Dim LastPrice As Object = StrikeOrNA(GeneralFunctions.FormatResult(WebClientAlternative_string(publicvars.mainurlforapisetting & "get_LastPrice/" + Symbol.Trim(), True, False)))
				' Only a Double can reach ServerStrikeSpec, so a missing or non-positive last
				' price stops here with "NA".
				If TypeOf LastPrice IsNot Double Then Return "NA"

				' Map the strike code to the strikeSpec path segment of the server route.
				Dim strikeSpec As String = ServerStrikeSpec(numSpec, CDbl(LastPrice))
				' The route shape is get_next_expiry_strike/{symbol}/{strikeSpec}/strike/{expiry},
				' with "0" meaning no pinned expiry. For example, XYZ with code 0, a last price of
				' 100 and no expiry requests
				' get_next_expiry_strike/XYZ/above_99.999999_1/strike/0.
				Return StrikeOrNA(GeneralFunctions.FormatResult(WebClientAlternative_string(publicvars.mainurlforapisetting & "get_next_expiry_strike/" + Symbol.Trim() + "/" + strikeSpec + "/strike/" + (If(expirationSpec = "", "0", expirationSpec)), False, False)))
			Catch ex As Exception
				Logging.LogMessageToFile(ex, Nothing)
				Return "NA"
			End Try
		End Function

		' Same as StrikeNext
		Public Shared Function StrikeNextNow(ByVal Symbol As String, ByVal NumberOfStrike As String, Optional ExpirationDate As Object = Nothing) As Object
			' All three arguments pass through unchanged, so both worksheet names give identical
			' results.
			Return StrikeNext(Symbol, NumberOfStrike, ExpirationDate)
		End Function

		' Returns a strike only if it is a real positive value (double > 0, or a
		' string that parses to one), otherwise "NA". The server routes return "0"
		' when no contract exists.
		Private Shared Function StrikeOrNA(ByVal value As Object) As Object
			' Only Double and String inputs can yield a strike; any other type, such as Integer,
			' Decimal or Nothing, falls through to "NA".
			If TypeOf value Is Double Then
				' A concrete strike = positive = real; 0 = no contract = NA.
				Return If(CType(value, Double) > 0, value, "NA")
			ElseIf TypeOf value Is String Then
				Dim d As Double
				' The string is parsed with the invariant culture, so "12.5" works under any user
				' locale. The parsed Double is returned, not the original string, which lets
				' StrikeNext test the result with TypeOf ... Is Double.
				If Double.TryParse(CType(value, String), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) AndAlso d > 0 Then Return d
			End If
			Return "NA"
		End Function

		' Validates and converts the optional ExpirationDate argument. A DATE (or a
		' "yyyy-MM-dd" string) is rejected if invalid OR already in the past.
		Private Shared Function TryReadExpiration(ByVal value As Object, ByRef spec As String) As Boolean
			' spec is cleared up front, so every True return without a later assignment means no
			' expiry pin, and every False return also leaves it empty.
			spec = ""
			' Omitted / empty -> no pin.
			If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is System.Reflection.Missing Then Return True
			Dim d As Date
			If TypeOf value Is Date Then
				d = CDate(value)
				' Comparing a Date with Nothing tests for Date.MinValue. The other constant is the
				' OLE Automation zero date, which is how an empty date serial looks once
				' converted, so both count as no pin.
				If d = Nothing OrElse d = New DateTime(1899, 12, 30) Then Return True ' empty date = no pin
			ElseIf TypeOf value Is Double OrElse TypeOf value Is Integer OrElse TypeOf value Is Long OrElse TypeOf value Is Decimal Then
				' Excel passes a DATE cell literal as its serial number (a Double).
				' 0 means an empty selected cell = no pin (like the omitted/empty case).
				Dim serial As Double = Convert.ToDouble(value, Globalization.CultureInfo.InvariantCulture)
				' A serial of 0 returns before the range check, so an empty cell counts as omitted
				' rather than invalid.
				If serial = 0 Then Return True
				' Values between 0 and 1 (a time with no date), negatives and anything above
				' 2958465 return False before Date.FromOADate is reached. For example, 0.5 is
				' rejected while 45000 converts.
				If serial < 1.0 OrElse serial > 2958465.0 Then Return False ' invalid serial
				d = Date.FromOADate(serial)
			ElseIf TypeOf value Is String Then
				Dim s As String = CType(value, String).Trim()
				If s = "" OrElse s = "0" Then Return True ' empty = no pin
				' The exact yyyy-MM-dd form is tried first with the invariant culture, and only if
				' that fails is the text parsed in the user's current culture. False is returned
				' only when both attempts fail, so ISO text and a locally formatted date both
				' pass.
				If Not Date.TryParseExact(s, "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) _
				  AndAlso Not Date.TryParse(s, Globalization.CultureInfo.CurrentCulture, Globalization.DateTimeStyles.None, d) Then Return False
			Else
				' Any other argument type, such as a Boolean, returns False, so the caller shows
				' "NA".
				Return False
			End If
			' Only calendar dates in Eastern time are compared. Today's date is still accepted,
			' and a date counts as past only after Eastern midnight.
			If d.Date < RtiTime.NowEastern().Date Then Return False ' reject a past date
			' The invariant format drops any time of day, giving the same text to RtiOptionCall
			' and to the server route.
			spec = d.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
			Return True
		End Function

		' Converts a strike code (a number, "atm" or an itm_/otm_ code) to the
		' concrete strikeSpec captured by the server route, anchored on the last
		' price. Strikes above spot use a price just below the last price.
		Private Shared Function ServerStrikeSpec(ByVal spec As String, ByVal price As Double) As String
			' "0.########" keeps up to eight decimals and drops trailing zeros, so 100 formats as
			' "100" and 12.5 as "12.5". pBelow is one millionth lower, e.g. 100 gives "99.999999".
			Dim p As String = price.ToString("0.########", System.Globalization.CultureInfo.InvariantCulture)
			Dim pBelow As String = (price - 0.000001).ToString("0.########", System.Globalization.CultureInfo.InvariantCulture)

			' Lower-casing makes "ATM", "Itm_C_1" and "MINUS1" match. The escaped fallbacks still
			' send the original casing of spec.
			Dim s As String = spec.Trim().ToLowerInvariant()
			If s = "atm" Then Return "near_" & p
			Dim n As Integer
			' Replacing "minus" with "-" lets "minus2" mean -2. A non-negative n becomes a 1-based
			' count above pBelow and a negative n a count below p. At price 100, "0" gives
			' above_99.999999_1, "2" gives above_99.999999_3 and "-1" gives below_100_1.
			If Integer.TryParse(s.Replace("minus", "-"), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, n) Then
				Return If(n >= 0, "above_" & pBelow & "_" & (n + 1).ToString(Globalization.CultureInfo.InvariantCulture), "below_" & p & "_" & (-n).ToString(Globalization.CultureInfo.InvariantCulture))
			End If
			If s.StartsWith("itm_") OrElse s.StartsWith("otm_") Then
				' Codes containing "percent_poa" skip the depth parsing below and go to the server
				' as the escaped original text.
				If s.Contains("percent_poa") Then Return Uri.EscapeDataString(spec.Trim())
				Dim segs As String() = s.Split("_"c)
				Dim depth As Integer = 0
				' A missing third segment leaves depth at 0. A present but non-integer segment
				' sets -1, which, like a negative integer as in itm_c_-1, yields the literal spec
				' "bad".
				If segs.Length >= 3 AndAlso Not Integer.TryParse(segs(2), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, depth) Then depth = -1
				If depth < 0 Then Return "bad"
				' Any second segment starting with "c" counts as a call, so "c" and "call" both
				' work. Everything else, including a missing segment, is treated as a put.
				Dim isCall As Boolean = segs.Length >= 2 AndAlso segs(1).StartsWith("c")
				' AndAlso binds tighter than OrElse, so itm calls and otm puts go "below_" and the
				' other cases go "above_", all anchored on p with a 0-based depth. At price 100,
				' itm_c_1 gives below_100_2, otm_c_0 gives above_100_1 and itm_p_0 gives
				' above_100_1.
				Return If(s.StartsWith("itm_") AndAlso isCall OrElse s.StartsWith("otm_") AndAlso Not isCall, "below_", "above_") & p & "_" & (depth + 1).ToString(Globalization.CultureInfo.InvariantCulture)
			End If

			' Any other code, such as a decimal number like "1.5", goes to the server URL-escaped
			' as typed.
			Return Uri.EscapeDataString(spec.Trim())
		End Function

#End Region

		Public Shared Function Last(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' These price wrappers only gate on CheckSymbol and forward to the helpers. LastC uses
			' OLD_Price1 rather than OLD_Price.
			Return OLD_Price(Symbol)
		End Function

		Public Shared Function LastC(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Price1(Symbol)
		End Function

		Public Shared Function Last1(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return Fast_Last_Price(Symbol)
		End Function

		Public Shared Function Open1(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return Fast_Open_Price(Symbol)
		End Function

		Public Shared Function PreviousClose1(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' The empty second argument is passed unchanged to Fast_Previous_Close.
			Return Fast_Previous_Close(Symbol, "")
		End Function

		Public Shared Function Option_Open(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' Each Option_ wrapper has the same shape: a symbol check, then the matching
			' OLD_Option_ helper.
			Return OLD_Option_Open(Symbol)
		End Function

		Public Shared Function Option_Volume(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_Volume(Symbol)
		End Function

		Public Shared Function Option_ExpirationDate(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_ExpirationDate(Symbol)
		End Function

		Public Shared Function Option_OpenInterest(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_OpenInterest(Symbol)
		End Function

		Public Shared Function Option_StrikePrice(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_StrikePrice(Symbol)
		End Function

		Public Shared Function Option_Ask(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_Ask(Symbol)
		End Function

		Public Shared Function Option_Bid(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Return OLD_Option_Bid(Symbol)
		End Function

		Public Shared Function Option_Last_Price(ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' Option_Last_Price calls OLD_Price, the same helper as Last, so both return the same
			' value for a symbol.
			Return OLD_Price(Symbol)
		End Function

		Public Shared Function Intrinio_Value(ByVal Metric As String, ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' The metric string goes to the shared Intrinio client unchanged.
			Return publicvars.Intrinio.RequestValue(Metric, Symbol)
		End Function

		Public Shared Function Intrinio_List(ByVal Method As String, Optional ByVal Arg1 As String = Nothing, Optional ByVal ArgVal1 As String = Nothing, Optional ByVal Arg2 As String = Nothing, Optional ByVal ArgVal2 As String = Nothing, Optional ByVal Arg3 As String = Nothing, Optional ByVal ArgVal3 As String = Nothing, Optional ByVal Arg4 As String = Nothing, Optional ByVal ArgVal4 As String = Nothing, Optional ByVal Arg5 As String = Nothing, Optional ByVal ArgVal5 As String = Nothing, Optional ByVal Arg6 As String = Nothing, Optional ByVal ArgVal6 As String = Nothing, Optional ByVal Arg7 As String = Nothing, Optional ByVal ArgVal7 As String = Nothing, Optional ByVal Arg8 As String = Nothing, Optional ByVal ArgVal8 As String = Nothing, Optional ByVal Arg9 As String = Nothing, Optional ByVal ArgVal9 As String = Nothing, Optional ByVal Arg10 As String = Nothing, Optional ByVal ArgVal10 As String = Nothing, Optional ByVal Arg11 As String = Nothing, Optional ByVal ArgVal11 As String = Nothing, Optional ByVal Arg12 As String = Nothing, Optional ByVal ArgVal12 As String = Nothing, Optional ByVal Arg13 As String = Nothing, Optional ByVal ArgVal13 As String = Nothing, Optional ByVal Arg14 As String = Nothing, Optional ByVal ArgVal14 As String = Nothing, Optional ByVal Arg15 As String = Nothing, Optional ByVal ArgVal15 As String = Nothing) As Object
			' There is no symbol check here. The fifteen optional name/value pairs are forwarded
			' by position, with unset ones as Nothing, so their order must match RequestList's
			' parameters.
			Return publicvars.Intrinio.RequestList(Method, Arg1, ArgVal1, Arg2, ArgVal2, Arg3, ArgVal3, Arg4, ArgVal4, Arg5, ArgVal5, Arg6, ArgVal6, Arg7, ArgVal7, Arg8, ArgVal8, Arg9, ArgVal9, Arg10, ArgVal10, Arg11, ArgVal11, Arg12, ArgVal12, Arg13, ArgVal13, Arg14, ArgVal14, Arg15, ArgVal15)
		End Function

		Public Shared Function QM_Stream_Value(ByVal Metric As String, ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' Every QM_Stream_ wrapper below goes through here, so the CheckSymbol gate covers all
			' of them. Each wrapper only adds its metric name.
			Return publicvars.QuoteMedia.RequestStreamValue(Metric, Symbol)
		End Function

		Public Shared Function QM_Stream_Ask(ByVal symbol As String) As Object
			Return QM_Stream_Value("askprice", symbol)
		End Function

		Public Shared Function QM_Stream_Bid(ByVal symbol As String) As Object
			Return QM_Stream_Value("bidprice", symbol)
		End Function

		Public Shared Function QM_Stream_AskSize(ByVal symbol As String) As Object
			Return QM_Stream_Value("asksize", symbol)
		End Function

		Public Shared Function QM_Stream_BidSize(ByVal symbol As String) As Object
			Return QM_Stream_Value("bidsize", symbol)
		End Function

		Public Shared Function QM_Stream_Volume(ByVal symbol As String) As Object
			' QM_Stream_Volume and QM_Stream_AccumulatedVolume request the accumulated volume
			' field under differently cased names.
			Return QM_Stream_Value("Accumulatedvolume", symbol)
		End Function

		Public Shared Function QM_Stream_AccumulatedPrice(ByVal symbol As String) As Object
			Return QM_Stream_Value("AccumulatedPrice", symbol)
		End Function

		Public Shared Function QM_Stream_AccumulatedTradeValue(ByVal symbol As String) As Object
			Return QM_Stream_Value("AccumulatedTradeValue", symbol)
		End Function

		Public Shared Function QM_Stream_AccumulatedVolume(ByVal symbol As String) As Object
			Return QM_Stream_Value("AccumulatedVolume", symbol)
		End Function

		Public Shared Function QM_Stream_Change(ByVal symbol As String) As Object
			Return QM_Stream_Value("Change", symbol)
		End Function

		Public Shared Function QM_Stream_Close(ByVal symbol As String) As Object
			Return QM_Stream_Value("Close", symbol)
		End Function

		Public Shared Function QM_Stream_High(ByVal symbol As String) As Object
			Return QM_Stream_Value("High", symbol)
		End Function

		Public Shared Function QM_Stream_IsAnnualHigh(ByVal symbol As String) As Object
			Return QM_Stream_Value("IsAnnualHigh", symbol)
		End Function

		Public Shared Function QM_Stream_IsAnnualLow(ByVal symbol As String) As Object
			Return QM_Stream_Value("IsAnnualLow", symbol)
		End Function

		Public Shared Function QM_Stream_Last(ByVal symbol As String) As Object
			Return QM_Stream_Value("Last", symbol)
		End Function

		Public Shared Function QM_Stream_LastTradeSize(ByVal symbol As String) As Object
			Return QM_Stream_Value("LastTradeSize", symbol)
		End Function

		Public Shared Function QM_Stream_LastTradeTime(ByVal symbol As String) As Object
			Dim result As Object
			Dim value As Object = QM_Stream_Value("LastTradeTime", symbol)
			If value.ToString() = "Please Refresh" Then
				result = "Please Refresh"
			Else
				Try
					' Any value other than "Please Refresh" is treated as a Unix timestamp. If
					' CDbl or the conversion throws, for example on "NA", the raw value is
					' returned instead of an error.
					Dim tradeTime As DateTime = UnixTimestampToDateTime(CDbl(value))
					result = tradeTime
				Catch ex As Exception
					result = value
				End Try
			End If
			Return result
		End Function

		Public Shared Function QM_Stream_Low(ByVal symbol As String) As Object
			Return QM_Stream_Value("Low", symbol)
		End Function

		Public Shared Function QM_Stream_Open(ByVal symbol As String) As Object
			Return QM_Stream_Value("Open", symbol)
		End Function

		Public Shared Function QM_Stream_PercentageChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("PercentageChange", symbol)
		End Function

		Public Shared Function QM_Stream_PostMarketChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("PostMarketChange", symbol)
		End Function

		Public Shared Function QM_Stream_PostMarketLast(ByVal symbol As String) As Object
			Return QM_Stream_Value("PostMarketLast", symbol)
		End Function

		Public Shared Function QM_Stream_PostMarketLastTradeTime(ByVal symbol As String) As Object
			Return QM_Stream_Value("PostMarketLastTradeTime", symbol)
		End Function

		Public Shared Function QM_Stream_PostMarketPercentChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("PostMarketPercentChange", symbol)
		End Function

		Public Shared Function QM_Stream_PostMarketVolume(ByVal symbol As String) As Object
			Return QM_Stream_Value("PostMarketVolume", symbol)
		End Function

		Public Shared Function QM_Stream_PreMarketChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreMarketChange", symbol)
		End Function

		Public Shared Function QM_Stream_PreMarketLast(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreMarketLast", symbol)
		End Function

		Public Shared Function QM_Stream_PreMarketPercentChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreMarketPercentChange", symbol)
		End Function

		Public Shared Function QM_Stream_PreMarketTradeTime(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreMarketTradeTime", symbol)
		End Function

		Public Shared Function QM_Stream_PreMarketVolume(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreMarketVolume", symbol)
		End Function

		Public Shared Function QM_Stream_PreviousClose(ByVal symbol As String) As Object
			Return QM_Stream_Value("PreviousClose", symbol)
		End Function

		Public Shared Function QM_Stream_Timestamp(ByVal symbol As String) As Object
			Return QM_Stream_Value("Timestamp", symbol)
		End Function

		Public Shared Function QM_Stream_TradeCount(ByVal symbol As String) As Object
			Return QM_Stream_Value("TradeCount", symbol)
		End Function

		Public Shared Function QM_Stream_Twap(ByVal symbol As String) As Object
			Return QM_Stream_Value("Twap", symbol)
		End Function

		Public Shared Function QM_Stream_Vwap(ByVal symbol As String) As Object
			Return QM_Stream_Value("Vwap", symbol)
		End Function

		Public Shared Function QM_Stream_Delta(ByVal symbol As String) As Object
			Return QM_Stream_Value("Delta", symbol)
		End Function

		Public Shared Function QM_Stream_Gamma(ByVal symbol As String) As Object
			Return QM_Stream_Value("Gamma", symbol)
		End Function

		Public Shared Function QM_Stream_ImpliedVolatality(ByVal symbol As String) As Object
			' QM_Stream_ImpliedVolatality and QM_Stream_ImpliedVolatility request the same
			' "ImpliedVolatility" metric, and the two ...Change functions likewise share one
			' metric.
			Return QM_Stream_Value("ImpliedVolatility", symbol)
		End Function

		Public Shared Function QM_Stream_ImpliedVolatalityChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("ImpliedVolatilityChange", symbol)
		End Function

		Public Shared Function QM_Stream_ImpliedVolatility(ByVal symbol As String) As Object
			Return QM_Stream_Value("ImpliedVolatility", symbol)
		End Function

		Public Shared Function QM_Stream_ImpliedVolatilityChange(ByVal symbol As String) As Object
			Return QM_Stream_Value("ImpliedVolatilityChange", symbol)
		End Function

		Public Shared Function QM_Stream_Rho(ByVal symbol As String) As Object
			Return QM_Stream_Value("Rho", symbol)
		End Function

		Public Shared Function QM_Stream_Theta(ByVal symbol As String) As Object
			Return QM_Stream_Value("Theta", symbol)
		End Function

		Public Shared Function QM_Stream_Vega(ByVal symbol As String) As Object
			Return QM_Stream_Value("Vega", symbol)
		End Function

		Public Shared Function QM_Stream_OpenInterest(ByVal symbol As String) As Object
			Return QM_Stream_Value("OpenInterest", symbol)
		End Function

		Public Shared Function QM_Last(ByVal symbol As String) As Object
			' The snapshot wrappers from here on go through QM_Value and use lower-case metric
			' names, unlike the stream names above.
			Return QM_Value("last", symbol)
		End Function

		Public Shared Function QM_Change(ByVal symbol As String) As Object
			Return QM_Value("change", symbol)
		End Function

		Public Shared Function QM_ChangePercent(ByVal symbol As String) As Object
			Return QM_Value("changepercent", symbol)
		End Function

		Public Shared Function QM_Open(ByVal symbol As String) As Object
			Return QM_Value("open", symbol)
		End Function

		Public Shared Function QM_High(ByVal symbol As String) As Object
			Return QM_Value("high", symbol)
		End Function

		Public Shared Function QM_Low(ByVal symbol As String) As Object
			Return QM_Value("low", symbol)
		End Function

		Public Shared Function QM_Bid(ByVal symbol As String) As Object
			Return QM_Value("bid", symbol)
		End Function

		Public Shared Function QM_Ask(ByVal symbol As String) As Object
			Return QM_Value("ask", symbol)
		End Function

		Public Shared Function QM_BidSize(ByVal symbol As String) As Object
			Return QM_Value("bidsize", symbol)
		End Function

		Public Shared Function QM_AskSize(ByVal symbol As String) As Object
			Return QM_Value("asksize", symbol)
		End Function

		Public Shared Function QM_RawAskSize(ByVal symbol As String) As Object
			Return QM_Value("rawasksize", symbol)
		End Function

		Public Shared Function QM_RawBidSize(ByVal symbol As String) As Object
			Return QM_Value("rawbidsize", symbol)
		End Function

		Public Shared Function QM_ShareVolume(ByVal symbol As String) As Object
			Return QM_Value("sharevolume", symbol)
		End Function

		Public Shared Function QM_TradeVolume(ByVal symbol As String) As Object
			Return QM_Value("tradevolume", symbol)
		End Function

		Public Shared Function QM_DateTime(ByVal symbol As String) As Object
			' QM_DateTime returns the raw lasttradedatetime value, while QM_LastTradeDateTime
			' requests the same field and converts it.
			Return QM_Value("lasttradedatetime", symbol)
		End Function

		Public Shared Function QM_PreviousClose(ByVal symbol As String) As Object
			Return QM_Value("prevclose", symbol)
		End Function

		Public Shared Function QM_MarketCap(ByVal symbol As String) As Object
			Return QM_Value("marketcap", symbol)
		End Function

		Public Shared Function QM_EPS(ByVal symbol As String) As Object
			Return QM_Value("eps", symbol)
		End Function

		Public Shared Function QM_SharesOutstanding(ByVal symbol As String) As Object
			Return QM_Value("sharesoutstanding", symbol)
		End Function

		Public Shared Function QM_PayDate(ByVal symbol As String) As Object
			Return QM_Value("paydate", symbol)
		End Function

		Public Shared Function QM_CallPut(ByVal symbol As String) As Object
			Return QM_Value("callput", symbol)
		End Function

		Public Shared Function QM_ExpiryDate(ByVal symbol As String) As Object
			Return QM_Value("expirydate", symbol)
		End Function

		Public Shared Function QM_Strike(ByVal symbol As String) As Object
			Return QM_Value("strike", symbol)
		End Function

		Public Shared Function QM_OpenInterest(ByVal symbol As String) As Object
			Return QM_Value("openinterest", symbol)
		End Function

		Public Shared Function QM_ContractHigh(ByVal symbol As String) As Object
			Return QM_Value("contracthigh", symbol)
		End Function

		Public Shared Function QM_ContractLow(ByVal symbol As String) As Object
			Return QM_Value("contractlow", symbol)
		End Function

		Public Shared Function QM_Volume(ByVal symbol As String) As Object
			Dim pattern As String = "@"
			Dim futuresRegex As New Regex(pattern)
			' The regex only checks for an "@" anywhere in the symbol. Together with a length over
			' six characters it selects the contractvolume field, so "@ES" (three characters)
			' still gets sharevolume. The non-short-circuit And evaluates both sides.
			If futuresRegex.IsMatch(symbol) And symbol.Length > 6 Then
				Return QM_Value("contractvolume", symbol)
			Else
				Return QM_Value("sharevolume", symbol)
			End If
		End Function

		Public Shared Function QM_LastTradeDateTime(ByVal symbol As String) As Object
			Dim result As Object
			Try
				result = QM_Convert_datetimevalue(CStr(QM_Value("lasttradedatetime", symbol)))
			Catch ex As Exception
				' The fallback makes a second QM_Value request and returns its result unconverted,
				' rather than reusing the first value.
				result = QM_Value("lasttradedatetime", symbol)
			End Try
			Return result
		End Function

		Public Shared Function QM_Value(ByVal Metric As String, ByVal Symbol As String) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			' When NeedUpdateCacheData is set, every cached entry whose key starts with this
			' symbol's seller key is removed before the request. That key is built with an empty
			' third argument, so it covers all metrics of the symbol.
			If publicvars.NeedUpdateCacheData Then
				Dim cacheKey As Object = publicvars.mycache.GetDatasellerKey(publicvars.QuoteMedia.Prefix, Symbol, String.Empty)
				publicvars.mycache.ClearKeysStartingWith(CStr(cacheKey))
			End If
			Return publicvars.QuoteMedia.RequestValue(Metric, Symbol)
		End Function

		Public Shared Function OptionSymbol(ByVal Symbol As String, ByVal ExpiryDate As DateTime, ByVal CallPutFlag As String, ByVal StrikePrice As Double) As Object
			Dim expiry As DateTime
			Dim symbolType As OptionSymbolType
			' The symbol check runs outside the Try. Inside it, any exception, including one from
			' the licence check, is returned as its message text rather than "NA".
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			Try
				Licensing.EnsureLicenseIsValid()
				If String.IsNullOrEmpty(Symbol) OrElse String.IsNullOrEmpty(ExpiryDate.ToString()) OrElse String.IsNullOrEmpty(CallPutFlag) Then
					Return "Please check your inputs"
				End If
				' The expiry is round-tripped through its string form into TryParseToDateTime, and
				' a failure returns an explanatory message as the cell result.
				If Not NorriRia.Utilities.Extensions.DateTimeExtensions.TryParseToDateTime(ExpiryDate.ToString(), expiry) Then
					Return "Expiry date has an invalid format. Please check your inputs."
				End If
				If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(CallPutFlag, symbolType) Then
					Return "Call/Put flag has invalid format. Please check your inputs."
				End If
				Dim factory As New OptionSymbolFactory()
				' "QM" is the fixed output format of this function, and the created object's
				' ToString becomes the cell text.
				Dim created As IOptionSymbol = factory.Create(Symbol, expiry, symbolType, StrikePrice, "QM")
				Return created.ToString()
			Catch ex As Exception
				Return ex.Message
			End Try
		End Function

		Public Shared Function RecogniseOptionSymbolFormat(ByVal optionSymbol As String) As String
			Dim detected As String = OptionSymbolFormats.DetectFormat(optionSymbol)
			' An "OCC" detection is reported as "TW"; every other detected code is returned
			' unchanged.
			If detected = "OCC" Then Return "TW"
			Return detected
		End Function

		Public Shared Function OptionSymbolConvert(ByVal OptionSymbol As String, Optional ByVal from_format As String = "", Optional ByVal to_format As String = "qm") As Object
			Try
				Licensing.EnsureLicenseIsValid()
				' NormaliseFormatCode gets True for the source and False for the target. An empty
				' target then falls back to "QM", matching the parameter default.
				Dim fromCode As String = OptionSymbolFormats.NormaliseFormatCode(from_format, True)
				Dim toCode As String = OptionSymbolFormats.NormaliseFormatCode(to_format, False)
				If String.IsNullOrEmpty(toCode) Then toCode = "QM"
				' An empty or supported source takes the parts-based path: parse into
				' OptionSymbolParts, then render in the target format.
				If fromCode.Length = 0 OrElse OptionSymbolFormats.IsSupportedFormat(fromCode) Then
					Dim parts As OptionSymbolFormats.OptionSymbolParts = Nothing
					Dim parseError As String = Nothing
					If Not OptionSymbolFormats.TryParse(OptionSymbol, fromCode, parts, parseError) Then
						' A parse failure returns the parser's own error text as the cell value.
						Return parseError
					End If
					If OptionSymbolFormats.IsSupportedFormat(toCode) Then
						Return OptionSymbolFormats.Format(parts, toCode)
					End If
					' A target not supported by OptionSymbolFormats is built by
					' OptionSymbolFactory from the parsed root, expiry, call/put flag and strike.
					Dim partsFactory As New OptionSymbolFactory()
					Dim partsType As OptionSymbolType = If(parts.IsCall, OptionSymbolType.Call, OptionSymbolType.Put)
					Return partsFactory.Create(parts.Root, parts.Expiry, partsType, Convert.ToDouble(parts.Strike), toCode).ToString()
				End If
				' This is reached only when a source format was given but is not supported, and
				' the factory then reads the raw symbol itself.
				Dim factory As New OptionSymbolFactory()
				If toCode = "FD" OrElse toCode = "OCC" Then
					' FD and OCC targets are produced by first building a QM symbol and then
					' converting that text from QM.
					Return OptionSymbolFormats.Convert(factory.Create(OptionSymbol, "QM").ToString(), "QM", toCode)
				End If
				Return factory.Create(OptionSymbol, toCode).ToString()
			Catch ex As Exception
				' Any exception, including one from the licence check, becomes the cell text.
				Return ex.Message
			End Try
		End Function

		Public Shared Function QM_OptionFilter(ByVal Symbol As String, ByVal CallsOrPuts As String, ByVal StartDate As DateTime, Optional ByVal EndDate As DateTime = Nothing) As Object
			If Not ExcelHelper.CheckSymbol(Symbol) Then Return "NA"
			If Not Licensing.IsLicenseValid() Then Return msg
			Try
				Dim callPut As String = ""
				' The flag is matched by substring, testing "c" before "p", so "calls" and "C"
				' give Call and "puts" gives Put. Text containing neither sends an empty callput
				' value.
				If CallsOrPuts.ToLower().Contains("c") Then
					callPut = "Call"
				ElseIf CallsOrPuts.ToLower().Contains("p") Then
					callPut = "Put"
				End If
				' The start date becomes year-month-day text joined by hyphens, with month and day
				' passed through ZeroAdded.
				Dim startText As String = CStr(Year(StartDate)) & "-" & ZeroAdded(CStr(Month(StartDate))) & "-" & ZeroAdded(CStr(Day(StartDate)))
				' An omitted EndDate arrives as Date.MinValue and an empty cell as the OLE zero
				' date. In both cases only expireMin is sent.
				If EndDate = Date.MinValue OrElse EndDate = New DateTime(1899, 12, 30) Then
					Return QM_List("getOptionChain", "symbol", Symbol, "callput", callPut, "expireMin", startText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
				End If
				Dim endText As String = CStr(Year(EndDate)) & "-" & ZeroAdded(CStr(Month(EndDate))) & "-" & ZeroAdded(CStr(Day(EndDate)))
				' With an end date, expireMax and expireMin are both sent, and the unused pairs
				' are filled with Nothing.
				Return QM_List("getOptionChain", "symbol", Symbol, "callput", callPut, "expireMax", endText, "expireMin", startText, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		Public Shared Function QM_OptionChainFilter(ByVal symbol As String, Optional ByVal minStrike As String = Nothing, Optional ByVal maxStrike As String = Nothing, Optional ByVal minExpiry As String = Nothing, Optional ByVal maxExpiry As String = Nothing) As Object
			' Unlike QM_OptionFilter, there is no CheckSymbol gate here, and the request goes
			' straight to publicvars.QuoteMedia.RequestList instead of QM_List.
			If Not Licensing.IsLicenseValid() Then Return msg
			Try
				Dim minStrikeKey As String = Nothing
				Dim maxStrikeKey As String = Nothing
				Dim minExpiryKey As String = Nothing
				Dim maxExpiryKey As String = Nothing
				' Each filter name is set only when its value is supplied (strikes) or parses as a
				' date in the current culture (expiries). Otherwise the key stays Nothing and is
				' passed that way.
				If Not String.IsNullOrEmpty(minStrike) Then minStrikeKey = "strikeMin"
				If Not String.IsNullOrEmpty(maxStrike) Then maxStrikeKey = "strikeMax"
				Dim minExpiryDate As DateTime
				If DateTime.TryParse(minExpiry, minExpiryDate) Then minExpiryKey = "expireMin"
				Dim maxExpiryDate As DateTime
				If DateTime.TryParse(maxExpiry, maxExpiryDate) Then maxExpiryKey = "expireMax"
				' A failed expiry parse still sends the formatted text of DateTime.MinValue beside
				' a Nothing key. Strike values go as typed, and "money" is always sent as "all".
				Return publicvars.QuoteMedia.RequestList("getOptionChain", "symbol", symbol, minStrikeKey, minStrike, maxStrikeKey, maxStrike, minExpiryKey, minExpiryDate.ToString("yyyy-MM-dd"), maxExpiryKey, maxExpiryDate.ToString("yyyy-MM-dd"), "money", "all", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

	End Class

End Class

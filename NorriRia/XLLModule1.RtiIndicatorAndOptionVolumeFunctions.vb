' Exposes Excel worksheet functions that return real-time indicator values and option volume and
' open-interest statistics. Each RTI wrapper validates its index, time or minutes argument, then
' forwards a kind string, interval, lookback, field, component and index text to RtiCall, which
' produces the cell value. A parse helper that returns non-empty text stops the call, and that
' text becomes the cell result. The option functions check the license first, turn option type,
' expiration date and strike into URL path segments under publicvars.mainurlforapisetting, fetch
' the text with WebClientAlternative_string and pass it through GeneralFunctions.FormatResult. Any
' exception in an option function yields "NA".
Imports System.Linq
Imports Microsoft.Office.Interop.Excel
Imports NorriRia.Diagnostics
Imports NorriRia.Utilities
Imports MathNet.Numerics.Statistics
Imports Newtonsoft.Json

Partial Public Class XLLModule1
	Inherits AddinExpress.MSO.ADXXLLModule

	Partial Friend Class XLLContainer
#Region "RTI Functions"


#Region "RTI Functions without time interval"

#Region "RTI Functions without time interval (Public Functions)"

		''' <summary>
		''' Every wrapper in this region follows the same pattern: parse the optional index, return
		''' any parse message, then call RtiCall. The wrappers differ only in the kind string and in
		''' which of lookback, field and component the caller may set. The six OHLCV and time
		''' wrappers hard-code lookback 1 and an empty component.
		''' </summary>
		Public Shared Function RTI_Last(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			' Seed text handed to ParseRtiIndex, which fills in the bar index that is passed on to
			' RtiCall as its last argument.
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			' A non-empty result is an error message for the cell, so RtiCall is never reached
			' with an index that failed to parse.
			If parseError <> "" Then Return parseError
			' Kind "field" reads a single named bar value. The field name ("LAST", "OPEN", "HIGH"
			' and so on) is the only thing that separates this wrapper from the five that follow.
			Return RtiCall("field", symbol, interval, 1, "LAST", "", indexNum)
		End Function

		Public Shared Function RTI_Open(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, interval, 1, "OPEN", "", indexNum)
		End Function

		Public Shared Function RTI_High(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, interval, 1, "HIGH", "", indexNum)
		End Function

		Public Shared Function RTI_Low(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, interval, 1, "LOW", "", indexNum)
		End Function

		Public Shared Function RTI_Close(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, interval, 1, "CLOSE", "", indexNum)
		End Function

		Public Shared Function RTI_Volume(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, interval, 1, "VOLUME", "", indexNum)
		End Function

		''' <summary>
		''' Uses kind "time" instead of "field", so RtiCall handles the bar timestamp separately
		''' even though the argument layout is the same.
		''' </summary>
		Public Shared Function RTI_Time(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("time", symbol, interval, 1, "TIME", "", indexNum)
		End Function

		''' <summary>
		''' The indicator wrappers let the caller choose lookback and field. The default field is
		''' passed as "Last" in mixed case, while the fixed-field wrappers pass "LAST", so RtiCall
		''' receives whatever casing reaches it.
		''' </summary>
		Public Shared Function RTI_RSI(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 20, Optional ByVal field As String = "Last", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("rsi", symbol, interval, lookback, field, "", indexNum)
		End Function

		Public Shared Function RTI_SMA(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 20, Optional ByVal field As String = "Last", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("sma", symbol, interval, lookback, field, "", indexNum)
		End Function

		Public Shared Function RTI_EMA(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 20, Optional ByVal field As String = "Last", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("ema", symbol, interval, lookback, field, "", indexNum)
		End Function

		''' <summary>
		''' component is free text with default "macd". The next two wrappers pin it to "signal" and
		''' "histogram", so all three MACD functions share kind "macd" and the default lookback of
		''' 50.
		''' </summary>
		Public Shared Function RTI_MACD(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 50, Optional ByVal field As String = "Last", Optional ByVal component As String = "macd", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("macd", symbol, interval, lookback, field, component, indexNum)
		End Function

		Public Shared Function RTI_MACD_Signal(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 50, Optional ByVal field As String = "Last", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("macd", symbol, interval, lookback, field, "signal", indexNum)
		End Function

		Public Shared Function RTI_MACD_Histogram(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 50, Optional ByVal field As String = "Last", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("macd", symbol, interval, lookback, field, "histogram", indexNum)
		End Function

		''' <summary>
		''' Bollinger bands take a caller-chosen component, default "middle", under kind "bbands".
		''' </summary>
		Public Shared Function RTI_BollingerBands(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 20, Optional ByVal field As String = "Last", Optional ByVal component As String = "middle", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("bbands", symbol, interval, lookback, field, component, indexNum)
		End Function

		''' <summary>
		''' ATR, Stochastic, ADX and MFI expose lookback, default 14, but always send field "LAST".
		''' The caller cannot pick the price series for these four.
		''' </summary>
		Public Shared Function RTI_ATR(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 14, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("atr", symbol, interval, lookback, "LAST", "", indexNum)
		End Function

		''' <summary>
		''' component defaults to "k" and is passed unchanged to RtiCall under kind "stoch".
		''' </summary>
		Public Shared Function RTI_Stochastic(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 14, Optional ByVal component As String = "k", Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("stoch", symbol, interval, lookback, "LAST", component, indexNum)
		End Function

		Public Shared Function RTI_ADX(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 14, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("adx", symbol, interval, lookback, "LAST", "", indexNum)
		End Function

		''' <summary>
		''' VWAP, OBV and AD take no lookback; each sends 1 with field "LAST".
		''' </summary>
		Public Shared Function RTI_VWAP(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("vwap", symbol, interval, 1, "LAST", "", indexNum)
		End Function

		Public Shared Function RTI_OBV(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("obv", symbol, interval, 1, "LAST", "", indexNum)
		End Function

		Public Shared Function RTI_MFI(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 14, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("mfi", symbol, interval, lookback, "LAST", "", indexNum)
		End Function

		Public Shared Function RTI_AD(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal index As Object = Nothing) As Object
			Dim indexNum As String = "0"
			Dim parseError = ParseRtiIndex(index, indexNum)
			If parseError <> "" Then Return parseError
			Return RtiCall("ad", symbol, interval, 1, "LAST", "", indexNum)
		End Function
#End Region
#End Region


#Region "RTI Functions that take a specific time as a parameter"

#Region "RTI Functions that take a specific time as a parameter (Public Functions)"

		''' <summary>
		''' The time-based wrappers fix interval and lookback at 1 and place the parsed time text in
		''' the slot the other wrappers use for the bar index. RtiCall's last argument therefore
		''' carries either a bar offset or a time string, depending on the caller.
		''' </summary>
		Public Shared Function RTI_Price_At_Min(ByVal symbol As String, ByVal time As Object) As Object
			Dim timeString As String = ""
			' ParseRtiTime fills timeString; a non-empty return is the message shown in the cell.
			Dim parseError = ParseRtiTime(time, timeString)
			If parseError <> "" Then Return parseError
			' Uses the "field" kind on one-minute bars, reading CLOSE at the given minute.
			Return RtiCall("field", symbol, 1, 1, "CLOSE", "", timeString)
		End Function

		Public Shared Function RTI_Volume_At_Min(ByVal symbol As String, ByVal time As Object) As Object
			Dim timeString As String = ""
			Dim parseError = ParseRtiTime(time, timeString)
			If parseError <> "" Then Return parseError
			Return RtiCall("field", symbol, 1, 1, "VOLUME", "", timeString)
		End Function

		Public Shared Function RTI_Price_Change_From_Min(ByVal symbol As String, ByVal time As Object) As Object
			Dim timeString As String = ""
			Dim parseError = ParseRtiTime(time, timeString)
			If parseError <> "" Then Return parseError
			' "changefrom" and "changepctfrom" compare the current LAST value with the bar at the
			' parsed time.
			Return RtiCall("changefrom", symbol, 1, 1, "LAST", "", timeString)
		End Function

		Public Shared Function RTI_Price_ChangePct_From_Min(ByVal symbol As String, ByVal time As Object) As Object
			Dim timeString As String = ""
			Dim parseError = ParseRtiTime(time, timeString)
			If parseError <> "" Then Return parseError
			Return RtiCall("changepctfrom", symbol, 1, 1, "LAST", "", timeString)
		End Function
#End Region
#End Region


#Region "RTI Functions that take a specific number of minutes back as a parameter"

#Region "RTI Functions that take a specific number of minutes back as a parameter (Private Method)"

		''' <summary>
		''' Shared body of the "X minutes ago" wrappers. It validates the span, derives how many
		''' one-minute bars RtiCall should cover, and encodes the offset as an "M"-prefixed index
		''' string.
		''' </summary>
		Private Shared Function RtiMinutesCall(ByVal kind As String, ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			' Accepted range is 0 to 1440 inclusive. Anything outside it returns this text to the
			' cell without calling RtiCall.
			If minutesAgo < 0 OrElse minutesAgo > 1440 Then Return "Minutes must be between 0 and 1440"
			' Clamps the lookback passed as RtiCall's fourth argument to 1 through 200. For
			' example, 0 gives 1, 45 gives 45 and 300 gives 200, while the index string below
			' still holds the unclamped 300.
			Dim symbolBar = Math.Max(1, Math.Min(200, minutesAgo))
			' Invariant culture keeps the digits free of locale-specific formatting, so 45 always
			' becomes "M45".
			Dim indexStr = "M" & minutesAgo.ToString(Globalization.CultureInfo.InvariantCulture)
			' Interval 1 means one-minute bars, so minutesAgo lines up with bar offsets on that
			' series.
			Return RtiCall(kind, symbol, 1, symbolBar, "LAST", "", indexStr)
		End Function
#End Region

#Region "RTI Functions that take a specific number of minutes back as a parameter (Public Functions)"

		Public Shared Function RTI_Price_X_Min_Ago(ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			Return RtiMinutesCall("minago", symbol, minutesAgo)
		End Function

		Public Shared Function RTI_PriceChange_X_Min_Ago(ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			Return RtiMinutesCall("changeminago", symbol, minutesAgo)
		End Function

		Public Shared Function RTI_PriceChangePct_X_Min_Ago(ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			Return RtiMinutesCall("changepctminago", symbol, minutesAgo)
		End Function

		Public Shared Function RTI_HighestPrice_in_X_Mins(ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			Return RtiMinutesCall("highestmin", symbol, minutesAgo)
		End Function

		Public Shared Function RTI_LowestPrice_in_X_Mins(ByVal symbol As String, ByVal minutesAgo As Integer) As Object
			Return RtiMinutesCall("lowestmin", symbol, minutesAgo)
		End Function
#End Region
#End Region

		''' <summary>
		''' Status skips index parsing and always sends "0" as the index. It is the only RTI wrapper
		''' here that takes interval and lookback but no field or index.
		''' </summary>
		Public Shared Function RTI_Status(ByVal symbol As String, Optional ByVal interval As Integer = 5, Optional ByVal lookback As Integer = 20) As Object
			Return RtiCall("status", symbol, interval, lookback, "LAST", "", "0")
		End Function

#End Region

#Region "Price/Equity Functions"

		''' <summary>
		''' Returns total option volume for an underlying, optionally narrowed by call or put,
		''' expiration and strike. Each omitted filter becomes "0" in its URL segment. For example,
		''' Underlying " XYZ " with OptionType naming a call and nothing else requests
		''' ".../totalVolumeOptions/XYZ/C/0/0".
		''' </summary>
		Public Shared Function opt_TotalVolumeOptions(ByVal Underlying As String, Optional ByVal OptionType As String = "", Optional ByVal ExpirationDate As Date = Nothing, Optional ByVal Strike As String = "") As Object
			' The license is checked before any parsing or network work, and msg is the cell value
			' on failure.
			If Licensing.IsLicenseValid() = False Then Return msg
			' Declared outside the Try and left at its default when OptionType is empty. The
			' mapping below reads ot, not the original text.
			Dim ot As NorriRia.Utilities.OptionSymbols.OptionSymbolType
			Try
				If String.IsNullOrEmpty(OptionType) = True Then
					OptionType = "0"
				Else
					' On success ot holds the parsed type. Text that fails to parse returns this
					' message instead of "NA".
					If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(OptionType, ot) Then
						Return "Call/Put flag has invalid format. Please check your inputs."
					End If
				End If

				' Reduces the parsed type to the single letter the endpoint path uses. Any value
				' whose name is neither PUT nor CALL becomes "0".
				If ot.ToString().ToUpper() = "PUT" Then
					OptionType = "P"
				ElseIf ot.ToString().ToUpper() = "CALL" Then
					OptionType = "C"
				Else
					OptionType = "0"
				End If

				' The OLE Automation base date. It is treated like an omitted date, so either it
				' or a default Date sends "0" for the expiration segment.
				Dim nullDate As Date = ConvertStringToDate("12/30/1899", "MM/dd/yyyy")
				Dim ExpDate As String = "0"
				' The Or operator evaluates every comparison. A true result from any of them
				' selects the "0" expiration segment.
				If ExpirationDate = Nothing Or ExpirationDate = Nothing Or ExpirationDate = nullDate Then
					ExpDate = "0"
				Else
					' Builds a year-month-day segment joined with hyphens, with month and day each
					' passed through ZeroAdded.
					ExpDate = Year(ExpirationDate) & "-" & ZeroAdded(Month(ExpirationDate)) & "-" & ZeroAdded(Day(ExpirationDate))
				End If

				' An empty strike is sent as "0", matching the other "not filtered" segments.
				If String.IsNullOrEmpty(Strike) = True Then Strike = "0"
				' Underlying is trimmed before it goes into the path. A Nothing Underlying throws
				' here, and the Catch turns that into "NA".
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "totalVolumeOptions/" & Underlying.Trim & "/" & OptionType & "/" & ExpDate & "/" & Strike, True, True)

				' A second license check after the request means a license that becomes invalid
				' during the call still returns msg instead of the fetched data.
				If Not Licensing.IsLicenseValid Then Return msg
				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Same flow as the volume function but against the open-interest endpoint. The strike
		''' default and date handling run in the other order, which does not change the URL.
		''' </summary>
		Public Shared Function opt_TotalOpenInterestOptions(ByVal Underlying As String, Optional ByVal OptionType As String = "", Optional ByVal ExpirationDate As Date = Nothing, Optional ByVal Strike As String = "") As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Dim ot As NorriRia.Utilities.OptionSymbols.OptionSymbolType
			Try
				If String.IsNullOrEmpty(OptionType) = True Then
					OptionType = "0"
				Else
					If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(OptionType, ot) Then
						Return "Call/Put flag has invalid format. Please check your inputs."
					End If
				End If

				If ot.ToString().ToUpper() = "PUT" Then
					OptionType = "P"
				ElseIf ot.ToString().ToUpper() = "CALL" Then
					OptionType = "C"
				Else
					OptionType = "0"
				End If

				If String.IsNullOrEmpty(Strike) = True Then Strike = "0"

				Dim nullDate As Date = ConvertStringToDate("12/30/1899", "MM/dd/yyyy")
				Dim ExpDate As String = "0"
				If ExpirationDate = Nothing Or ExpirationDate = Nothing Or ExpirationDate = nullDate Then
					ExpDate = "0"
				Else
					ExpDate = Year(ExpirationDate) & "-" & ZeroAdded(Month(ExpirationDate)) & "-" & ZeroAdded(Day(ExpirationDate))
				End If

				' Path order is underlying, type, expiration, strike, as in the volume endpoint.
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "totalOpenInterestOptions/" & Underlying.Trim & "/" & OptionType & "/" & ExpDate & "/" & Strike, True, True)

				If Not Licensing.IsLicenseValid Then Return msg
				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Ratio of put volume to call volume, filtered only by expiration. Type and strike are not
		''' sent, and there is no license recheck after the request.
		''' </summary>
		Public Shared Function opt_PutCallVolRatio(ByVal Underlying As String, Optional ByVal ExpirationDate As Date = Nothing) As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Try
				Dim ExpDate As String = "0"
				Dim nullDate As Date = ConvertStringToDate("12/30/1899", "MM/dd/yyyy")
				If ExpirationDate = Nothing Or ExpirationDate = Nothing Or ExpirationDate = nullDate Then
					ExpDate = "0"
				Else
					ExpDate = Year(ExpirationDate) & "-" & ZeroAdded(Month(ExpirationDate)) & "-" & ZeroAdded(Day(ExpirationDate))
				End If
				' A missing or base date yields ".../putCallVolRatio/XYZ/0".
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "putCallVolRatio/" & Underlying.Trim & "/" & ExpDate, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Open-interest counterpart of opt_PutCallVolRatio, with the same date rule and the same
		''' two-segment path.
		''' </summary>
		Public Shared Function opt_PutCallOIRatio(ByVal Underlying As String, Optional ByVal ExpirationDate As Date = Nothing) As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Try
				Dim ExpDate As String = "0"
				Dim nullDate As Date = ConvertStringToDate("12/30/1899", "MM/dd/yyyy")
				If ExpirationDate = Nothing Or ExpirationDate = Nothing Or ExpirationDate = nullDate Then
					ExpDate = "0"
				Else
					ExpDate = Year(ExpirationDate) & "-" & ZeroAdded(Month(ExpirationDate)) & "-" & ZeroAdded(Day(ExpirationDate))
				End If
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "putCallOIRatio/" & Underlying.Trim & "/" & ExpDate, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Historical ratio for a given trading day. OnDate is required and always formatted, with
		''' no "0" fallback for an empty date.
		''' </summary>
		Public Shared Function opt_PutCallVolRatioHistorical(ByVal Underlying As String, ByVal OnDate As Date) As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Try
				Dim ExpDate As String = "0"
				' Despite its name, ExpDate holds the OnDate text in year-month-day form.
				ExpDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "putCallVolRatioHistorical/" & Underlying.Trim & "/" & ExpDate, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Open-interest counterpart of the historical volume ratio. It builds the same path shape
		''' under the putCallOIRatioHistorical endpoint.
		''' </summary>
		Public Shared Function opt_PutCallOIRatioHistorical(ByVal Underlying As String, ByVal OnDate As Date) As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Try
				Dim ExpDate As String = "0"
				ExpDate = Year(OnDate) & "-" & ZeroAdded(Month(OnDate)) & "-" & ZeroAdded(Day(OnDate))
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "putCallOIRatioHistorical/" & Underlying.Trim & "/" & ExpDate, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Average option volume over a number of days, optionally limited to calls or puts. The
		''' path order is underlying, days, type.
		''' </summary>
		Public Shared Function opt_VolumeOptionsAverage(ByVal Underlying As String, ByVal Days As Integer, Optional ByVal OptionType As String = "") As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Dim ot As NorriRia.Utilities.OptionSymbols.OptionSymbolType
			Try
				' Zero or negative Days silently becomes 5 instead of raising an error, so -3
				' requests a five-day average.
				If Days <= 0 Then Days = 5
				If String.IsNullOrEmpty(OptionType) = True Then
					OptionType = "0"
				Else
					If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(OptionType, ot) Then
						Return "Call/Put flag has invalid format. Please check your inputs."
					End If
				End If

				If ot.ToString().ToUpper() = "PUT" Then
					OptionType = "P"
				ElseIf ot.ToString().ToUpper() = "CALL" Then
					OptionType = "C"
				Else
					OptionType = "0"
				End If
				' Days is concatenated as an integer. For example, Days 10 with puts gives
				' ".../volumeOptionsAverage/XYZ/10/P".
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "volumeOptionsAverage/" & Underlying.Trim & "/" & Days & "/" & OptionType, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Volume-to-open-interest ratio, optionally filtered by type and expiration. The date is
		''' normalized before the type, and an invalid type still returns the format message.
		''' </summary>
		Public Shared Function opt_Vol_OI(ByVal Underlying As String, Optional ByVal OptionType As String = "", Optional ByVal ExpirationDate As Date = Nothing) As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Dim ot As NorriRia.Utilities.OptionSymbols.OptionSymbolType
			Try
				Dim ExpDate As String = "0"
				Dim nullDate As Date = ConvertStringToDate("12/30/1899", "MM/dd/yyyy")
				If ExpirationDate = Nothing Or ExpirationDate = Nothing Or ExpirationDate = nullDate Then
					ExpDate = "0"
				Else
					ExpDate = Year(ExpirationDate) & "-" & ZeroAdded(Month(ExpirationDate)) & "-" & ZeroAdded(Day(ExpirationDate))
				End If
				If String.IsNullOrEmpty(OptionType) = True Then
					OptionType = "0"
				Else
					If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(OptionType, ot) Then
						Return "Call/Put flag has invalid format. Please check your inputs."
					End If
				End If

				If ot.ToString().ToUpper() = "PUT" Then
					OptionType = "P"
				ElseIf ot.ToString().ToUpper() = "CALL" Then
					OptionType = "C"
				Else
					OptionType = "0"
				End If
				' Path order here is underlying, type, expiration. No strike segment is sent.
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "vol_oi_ratio/" & Underlying.Trim & "/" & OptionType & "/" & ExpDate, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function

		''' <summary>
		''' Averaged volume-to-open-interest ratio over Days, with the same Days floor of 5 and the
		''' same type mapping as opt_VolumeOptionsAverage.
		''' </summary>
		Public Shared Function opt_Vol_OI_Avg(ByVal Underlying As String, ByVal Days As Integer, Optional ByVal OptionType As String = "") As Object
			If Licensing.IsLicenseValid() = False Then Return msg
			Dim ot As NorriRia.Utilities.OptionSymbols.OptionSymbolType
			Try
				Dim ExpDate As String = "0"
				If Days <= 0 Then Days = 5
				If String.IsNullOrEmpty(OptionType) = True Then
					OptionType = "0"
				Else
					If Not NorriRia.Utilities.Extensions.OptionSymbolTypeExtensions.TryParseToOptionSymbolType(OptionType, ot) Then
						Return "Call/Put flag has invalid format. Please check your inputs."
					End If
				End If

				If ot.ToString().ToUpper() = "PUT" Then
					OptionType = "P"
				ElseIf ot.ToString().ToUpper() = "CALL" Then
					OptionType = "C"
				Else
					OptionType = "0"
				End If
				' Sends underlying, days and type. For example, Days 0 with no type requests
				' ".../vol_oi_avg/XYZ/5/0".
				Dim res As String = WebClientAlternative_string(publicvars.mainurlforapisetting & "vol_oi_avg/" & Underlying.Trim & "/" & Days & "/" & OptionType, True, True)

				Return GeneralFunctions.FormatResult(res)
			Catch ex As Exception
				Return "NA"
			End Try
		End Function
#End Region

	End Class
End Class

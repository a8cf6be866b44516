''' <summary>
''' Nullable results allow Nothing as a no-value answer, distinct from a real zero.
''' </summary>
Public Interface IDataSeller
	''' <summary>
	''' Gets historical OHLC data for a given symbol and time frame
	''' </summary>
	''' <param name="symbol">The ticker symbol</param>
	''' <param name="timeFrame">The time frame in minutes</param>
	''' <returns>Array of Open, High, Low, Close data and related time stamp</returns>
	Function GetOhlcHistory(ByVal symbol As String, ByVal timeFrame As Integer) As OpenHighLowCloseModel()

	Function GetLast(ByVal symbol As String) As Double?

	Function GetCurrentTimeStamp(ByVal symbol As String) As DateTime?

	Function GetCurrentOpen(ByVal symbol As String) As Double?

	Function GetCurrentHigh(ByVal symbol As String) As Double?

	Function GetCurrentLow(ByVal symbol As String) As Double?

	Function GetCurrentClose(ByVal symbol As String) As Double?

	''' <summary>
	''' Volume is typed Double here, not an integer count.
	''' </summary>
	Function GetCurrentVolume(ByVal symbol As String) As Double?

	''' <summary>
	''' An unset SymbolStatus reads as Online, its implicit zero member.
	''' </summary>
	Function GetRtdSymbolStatus(symbol As String) As SymbolStatus

	Sub SubmitRequest(symbol As String)

	ReadOnly Property IsRefreshingRTDSymbols As Boolean
End Interface

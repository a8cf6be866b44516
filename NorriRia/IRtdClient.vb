''' <summary>
''' Streamed values are read per symbol and field through GetValue(Of T) and HasValue. StartStream
''' and StopStream control the stream, and symbols are subscribed, queued, submitted or
''' unsubscribed, each with a SymbolStatus. WithUrl returns an IRtdClient, so calls can chain.
''' </summary>
Public Interface IRtdClient

    Function GetValue(Of T)(ByVal symbol As String, ByVal field As String) As T

    Function HasValue(ByVal symbol As String, ByVal field As String) As Boolean

	Function IsConnected() As Boolean

	Sub StartStream()

	Sub StopStream()

	Sub RefreshSymbols()

	Sub Subscribe(ParamArray symbols As String())

	Sub Queue(ParamArray symbols As String())

	Function IsQueueed(symbol As String) As Boolean

	Sub SubmitRequest(symbol As String)

	Sub Unsubscribe(ParamArray symbols As String())

	Sub Clear()

	Function GetSymbolStatus(symbol As String) As SymbolStatus

	ReadOnly Property IsSymbolsRefreshing As Boolean

	Function WithUrl(ByVal url As String) As IRtdClient
End Interface

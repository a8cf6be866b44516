''' <summary>
''' Settings contract for the application: read-write credentials and flags, read-only endpoint URLs
''' and connection data derived by the implementation, and Save and Load with an optional file path.
''' Each change is reported through OptionsChanged with the option's name. ChatGPTEndpoint is
''' read-only here, so code holding only this interface cannot set it, although
''' FileApplicationOptions has a setter.
''' </summary>
Public Interface IApplicationOptions
	Property QuoteMediaUser As String
	Property QuoteMediaPassword As String
	Property QuoteMediaDataCenter As Integer
	Property QuoteMediaWebMasterId As String
	Property QuoteMediaDataReplacementWarning As Boolean
	Property QuoteMediaProMode As Boolean
	Property QuoteMediaIsActive As Boolean
	ReadOnly Property QuoteMediaHost As String
	ReadOnly Property QuoteMediaApiUrl As String
	ReadOnly Property QuoteMediaAuthenticationUrl As String
	ReadOnly Property QuoteMediaRtdUrl As String
	Property BarChartUser As String
	Property BarChartPassword As String
	Property BarChartUseRealTime As Boolean
	Property BenzingaUserName As String
	Property BenzingaPassword As String
	ReadOnly Property DatabaseConnectionString As String
	ReadOnly Property NorriRiaHost As String
	Property NorriRiaUsername As String
	ReadOnly Property NorriRiaEncryptedUsername As String
	Property UDUserName As String
	Property UDPassword As String
	Property ChatGPTApiKey As String
	Property ChatGPTModel As String
	ReadOnly Property ChatGPTEndpoint As String

	Sub Save(Optional ByVal filePath As String = Nothing)
	Sub Load(Optional ByVal filePath As String = Nothing)

	Event OptionsChanged As OptionsChangedDelegate

	Delegate Sub OptionsChangedDelegate(ByVal optionName As String)

End Interface

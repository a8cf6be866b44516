' Keeps user settings in one OptionsModel and exposes each through a property whose setter stores
' the value and then raises OptionsChanged with the property's name. Nothing is written until Save
' is called. Save and Load move the whole model to and from an indented JSON file with Json.NET,
' under a shared lock, and remember the last path given. The service host is picked from a
' two-entry URL array by the data-center index, and the derived endpoints append fixed paths to
' it. The main host and the database connection string are downloaded on first read and cached.
Imports System.IO
Imports System.Net
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json

Public Class FileApplicationOptions
	Implements IApplicationOptions

	''' <summary>
	''' This is the single backing store for every settable property. Load replaces the instance, so
	''' values set since the last Save are lost when Load runs.
	''' </summary>
	Private _options As New OptionsModel()
	''' <summary>
	''' Set by any Save or Load call given a non-empty path, and reused by later calls made without
	''' one.
	''' </summary>
	Private _filePath As String
	''' <summary>
	''' Serializes Save and Load on this instance only; it does not guard the file against other
	''' processes.
	''' </summary>
	Private ReadOnly _fileLock As New Object

	Public Property QuoteMediaUser As String Implements IApplicationOptions.QuoteMediaUser
		Set(ByVal value As String)
			_options.QuoteMediaUser = value
			' The event fires after the value is stored, so handlers read the new value. It also
			' fires when the value is unchanged.
			RaiseEvent OptionsChanged("QuoteMediaUser")
		End Set
		Get
			Return _options.QuoteMediaUser
		End Get
	End Property

	Public Property QuoteMediaPassword As String Implements IApplicationOptions.QuoteMediaPassword
		Set(ByVal value As String)
			_options.QuoteMediaPassword = value
			RaiseEvent OptionsChanged("QuoteMediaPassword")
		End Set
		Get
			Return _options.QuoteMediaPassword
		End Get
	End Property

	Public Property QuoteMediaDataCenter As Integer Implements IApplicationOptions.QuoteMediaDataCenter
		Set(value As Integer)
			_options.QuoteMediaDataCenter = value
			RaiseEvent OptionsChanged("QuoteMediaDataCenter")
		End Set
		Get
			Return _options.QuoteMediaDataCenter
		End Get
	End Property

	Public Property QuoteMediaWebMasterId As String Implements IApplicationOptions.QuoteMediaWebMasterId
		Set(value As String)
			_options.QuoteMediaWebMasterId = value
			RaiseEvent OptionsChanged("QuoteMediaWebMasterId")
		End Set
		Get
			Return _options.QuoteMediaWebMasterId
		End Get
	End Property
	Public Property QuoteMediaDataReplacementWarning As Boolean Implements IApplicationOptions.QuoteMediaDataReplacementWarning
		Set(value As Boolean)
			_options.QuoteMediaDataReplacementWarning = value
			RaiseEvent OptionsChanged("QuoteMediaDataReplacementWarning")
		End Set
		Get
			Return _options.QuoteMediaDataReplacementWarning
		End Get
	End Property
	Public Property QuoteMediaProMode As Boolean Implements IApplicationOptions.QuoteMediaProMode
		Set(value As Boolean)
			_options.QuoteMediaProMode = value
			RaiseEvent OptionsChanged("QuoteMediaProMode")
		End Set
		Get
			Return _options.QuoteMediaProMode
		End Get
	End Property
	Public Property QuoteMediaIsActive As Boolean Implements IApplicationOptions.QuoteMediaIsActive
		Set(value As Boolean)
			_options.QuoteMediaIsActive = value
			RaiseEvent OptionsChanged("QuoteMediaIsActive")
		End Set
		Get
			Return _options.QuoteMediaIsActive
		End Get
	End Property

	''' <summary>
	''' Each entry comes from its app setting when present, otherwise from a built-in default.
	''' Indexes 0 and 1 are the only slots.
	''' </summary>
	Private UrlBaseArray() As String = {If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.QuoteMediaHost0"), "https://quotes.quotemedia.com/"), If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.QuoteMediaHost1"), "https://app.quotemedia.com/")}
	Public ReadOnly Property QuoteMediaHost As String Implements IApplicationOptions.QuoteMediaHost
		Get
			' QuoteMediaDataCenter is used directly as the index: 0 gives the first host, 1 the
			' second, and any other value throws IndexOutOfRangeException.
			Return UrlBaseArray(QuoteMediaDataCenter)
		End Get
	End Property
	''' <summary>
	''' This URL and the authentication and stream URLs are plain concatenations, so the host must
	''' end with a slash. A host of x/ gives x/data/.
	''' </summary>
	Public ReadOnly Property QuoteMediaApiUrl As String Implements IApplicationOptions.QuoteMediaApiUrl
		Get
			Return QuoteMediaHost & "data/"
		End Get
	End Property
	Public ReadOnly Property QuoteMediaAuthenticationUrl As String Implements IApplicationOptions.QuoteMediaAuthenticationUrl
		Get
			Return QuoteMediaHost & "auth/p/authenticate/v0/"
		End Get
	End Property

	Public ReadOnly Property QuoteMediaRtdUrl As String Implements IApplicationOptions.QuoteMediaRtdUrl
		Get
			Return QuoteMediaHost & "cache/stream/v1"
		End Get
	End Property

	Public Property BarChartUser As String Implements IApplicationOptions.BarChartUser
		Set(value As String)
			_options.BarChartUser = value
			RaiseEvent OptionsChanged("BarChartUser")
		End Set
		Get
			Return _options.BarChartUser
		End Get
	End Property

	Public Property BarChartPassword As String Implements IApplicationOptions.BarChartPassword
		Set(value As String)
			_options.BarChartPassword = value
			RaiseEvent OptionsChanged("BarChartPassword")
		End Set
		Get
			Return _options.BarChartPassword
		End Get
	End Property

	Public Property BarChartUseRealTime As Boolean Implements IApplicationOptions.BarChartUseRealTime
		Set(value As Boolean)
			_options.BarChartUseRealTime = value
			RaiseEvent OptionsChanged("BarChartUseRealTime")
		End Set
		Get
			Return _options.BarChartUseRealTime
		End Get
	End Property

	Public Property BenzingaUserName As String Implements IApplicationOptions.BenzingaUserName
		Set(value As String)
			_options.BenzingaUserName = value
			RaiseEvent OptionsChanged("BenzingaUserName")
		End Set
		Get
			Return _options.BenzingaUserName
		End Get
	End Property

	Public Property BenzingaPassword As String Implements IApplicationOptions.BenzingaPassword
		Set(value As String)
			_options.BenzingaPassword = value
			RaiseEvent OptionsChanged("BenzingaPassword")
		End Set
		Get
			Return _options.BenzingaPassword
		End Get
	End Property

	Public Property ChatGPTApiKey As String Implements IApplicationOptions.ChatGPTApiKey
		Set(value As String)
			_options.ChatGPTApiKey = value
			RaiseEvent OptionsChanged("ChatGPTApiKey")
		End Set
		Get
			Return _options.ChatGPTApiKey
		End Get
	End Property

	Public Property ChatGPTModel As String Implements IApplicationOptions.ChatGPTModel
		Set(value As String)
			_options.ChatGPTModel = value
			RaiseEvent OptionsChanged("ChatGPTModel")
		End Set
		Get
			Return _options.ChatGPTModel
		End Get
	End Property

	''' <summary>
	''' It is saved and loaded with the rest.
	''' </summary>
	Public Property ChatGPTEndpoint As String Implements IApplicationOptions.ChatGPTEndpoint
		Set(value As String)
			_options.ChatGPTEndpoint = value
			RaiseEvent OptionsChanged("ChatGPTEndpoint")
		End Set
		Get
			Return _options.ChatGPTEndpoint
		End Get
	End Property

	''' <summary>
	''' These cache the results of GetAndStoreApiUrlAndDbConnection. _mainurlforapisetting holds the
	''' full downloaded text, which is used as the host URL.
	''' </summary>
	Private _mainurlforapisetting As String
	Private _databaseConnectionString As String
	Private _norriRiaEncryptedUsername As String

	Public ReadOnly Property DatabaseConnectionString As String Implements IApplicationOptions.DatabaseConnectionString
		Get
			' If the download fails the field stays empty, so every later read retries it.
			If Not String.IsNullOrEmpty(_databaseConnectionString) Then
				Return _databaseConnectionString
			Else
				' This one call fills both cached fields, so the first read of either property
				' also populates the other.
				GetAndStoreApiUrlAndDbConnection()
				Return _databaseConnectionString
			End If

		End Get
	End Property

	Public ReadOnly Property NorriRiaHost As String Implements IApplicationOptions.NorriRiaHost
		Get
			If Not String.IsNullOrEmpty(_mainurlforapisetting) Then
				Return _mainurlforapisetting
			Else
				GetAndStoreApiUrlAndDbConnection()
				Return _mainurlforapisetting
			End If

		End Get
	End Property

	Public ReadOnly Property NorriRiaEncryptedUsername As String Implements IApplicationOptions.NorriRiaEncryptedUsername
		Get
			' Computed once from NorriRiaUsername and then cached. A later change to
			' NorriRiaUsername does not refresh it.
			If String.IsNullOrWhiteSpace(_norriRiaEncryptedUsername) Then
				_norriRiaEncryptedUsername = Compression.Compress(NorriRiaUsername)
			End If
			Return _norriRiaEncryptedUsername
		End Get
	End Property

	Public Property NorriRiaUsername As String Implements IApplicationOptions.NorriRiaUsername
		Set(value As String)
			_options.NorriRiaUsername = value
			RaiseEvent OptionsChanged("NorriRiaUsername")
		End Set
		Get
			Return _options.NorriRiaUsername
		End Get
	End Property

	Public Property UDUserName As String Implements IApplicationOptions.UDUserName
		Set(value As String)
			_options.UDUserName = value
			RaiseEvent OptionsChanged("UDUserName")
		End Set
		Get
			Return _options.UDUserName
		End Get
	End Property

	Public Property UDPassword As String Implements IApplicationOptions.UDPassword
		Set(value As String)
			_options.UDPassword = value
			RaiseEvent OptionsChanged("UDPassword")
		End Set
		Get
			Return _options.UDPassword
		End Get
	End Property


	''' <summary>
	''' Handlers receive the changed property's name as a string, spelled exactly as the property
	''' is.
	''' </summary>
	Public Event OptionsChanged As IApplicationOptions.OptionsChangedDelegate Implements IApplicationOptions.OptionsChanged

	''' <summary>
	''' Overwrites the file with the whole model, since FileMode.Create truncates it. With no path
	''' given now or earlier, it returns without writing.
	''' </summary>
	Public Sub Save(Optional ByVal filePath As String = Nothing) Implements IApplicationOptions.Save
		' If _options is Nothing, nothing is written.
		If _options Is Nothing Then Return

		' The path is remembered before the write, so it sticks even if the write fails.
		If Not String.IsNullOrEmpty(filePath) Then
			_filePath = filePath
		End If

		If String.IsNullOrEmpty(_filePath) Then Return

		' Any IO or serialization error is swallowed, so a failed save gives the caller no sign.
		Try
			SyncLock _fileLock
				Using fileStream As New FileStream(_filePath, FileMode.Create)
					Using writer As New StreamWriter(fileStream)
						Dim settings = JsonConvert.SerializeObject(_options, Formatting.Indented)
						writer.Write(settings)
					End Using
				End Using
			End SyncLock
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' A missing file, a JSON null or any read or parse error each leave a fresh default
	''' OptionsModel. No OptionsChanged event is raised for loaded values.
	''' </summary>
	Public Sub Load(Optional ByVal filePath As String = Nothing) Implements IApplicationOptions.Load
		If Not String.IsNullOrEmpty(filePath) Then
			_filePath = filePath
		End If

		If String.IsNullOrEmpty(_filePath) Then Return
		Try
			SyncLock _fileLock
				If File.Exists(_filePath) Then
					Using fileStream As New FileStream(_filePath, FileMode.Open)
						Using reader As New StreamReader(fileStream)
							Dim content = reader.ReadToEnd()
							' DeserializeObject returns Nothing for a literal null document, which
							' is why the fallback is needed.
							_options = If(JsonConvert.DeserializeObject(Of OptionsModel)(content), New OptionsModel())
						End Using
					End Using
				Else
					_options = New OptionsModel()
				End If
			End SyncLock
		Catch ex As Exception
			' On failure the in-memory settings are discarded, not kept.
			_options = New OptionsModel()
		End Try
	End Sub

	''' <summary>
	''' Downloads a text file naming the main host, then asks that host for the database connection
	''' string. All errors are swallowed, leaving whichever fields were already set.
	''' </summary>
	Private Sub GetAndStoreApiUrlAndDbConnection()
		Try
			' Appending ?t= and the current time makes each request URL differ from the previous
			' one.
			Dim mainurlforapisettingFileUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ConfigFileUrl"), "https://files.example/tempdatafiles/new+folder/donotdelete.txt") & "?t=" & DateTime.Now.ToLocalTime()
			Using myWebClient = New WebClient()
				Using reader = New StreamReader(myWebClient.OpenRead(mainurlforapisettingFileUrl))
					_mainurlforapisetting = reader.ReadToEnd
				End Using
			End Using
			' If this second request fails, the host stays cached while the connection string
			' remains empty and is fetched again on its next read.
			_databaseConnectionString = WebRequestHelper.GetShortString(_mainurlforapisetting & "urlstringfordatabase")
		Catch ex As Exception
		End Try
	End Sub

End Class

''' <summary>
''' Plain data shape for Json.NET. Property names are the JSON keys, so renaming one stops older
''' files from loading that value. Every property here round-trips through Save and Load, including
''' QuoteMediaUseRealTime, which FileApplicationOptions does not expose.
''' </summary>
Public Class OptionsModel
	Public Property QuoteMediaUser As String
	Public Property QuoteMediaPassword As String
	Public Property QuoteMediaUseRealTime As Boolean
	Public Property QuoteMediaDataCenter As Integer
	Public Property QuoteMediaWebMasterId As String
	Public Property QuoteMediaDataReplacementWarning As Boolean
	Public Property QuoteMediaProMode As Boolean
	Public Property QuoteMediaIsActive As Boolean = False
	Public Property BarChartUser As String
	Public Property BarChartPassword As String
	Public Property BarChartUseRealTime As Boolean
	Public Property BenzingaUserName As String
	Public Property BenzingaPassword As String
	Public Property NorriRiaUsername As String
	Public Property UDUserName As String
	Public Property UDPassword As String
	Public Property ChatGPTApiKey As String
	Public Property ChatGPTModel As String
	Public Property ChatGPTEndpoint As String
End Class

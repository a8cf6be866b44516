' Holds the add-in's option settings and its process-wide shared state. ApplicationOptions wraps
' one shared Common.FileApplicationOptions store: each setter writes through to that store and
' raises OptionsChanged with the property's name. Load reads a JSON file from the user's roaming
' application data folder, or, when that file is absent, copies values from My.Settings and writes
' the file. The publicvars module keeps caches, dictionaries and scheduler timings, and lazily
' downloads a remote configuration text that becomes the API base URL and is used to request the
' database connection string. Getters read the shared store directly, so Load or Save must run
' before any of them.
Imports System.Runtime.Caching
Imports Microsoft.Office.Interop
Imports System.Web
Imports System.IO
Public Class ApplicationOptions
    Implements Common.IApplicationOptions

    ''' <summary>
    ''' Shared, so every ApplicationOptions instance reads and writes the same store, and a Load
    ''' through one instance is seen by all of them.
    ''' </summary>
    Private Shared _options As Common.IApplicationOptions
    Private UrlBaseArray As String() = New String() {"https://quotes.quotemedia.com/", "https://app.quotemedia.com/"}

    ''' <summary>
    ''' Each setter writes to the shared store first and only then raises OptionsChanged, so a
    ''' handler that reads the property back sees the new value. This class writes no file at this
    ''' point; Save does that.
    ''' </summary>
    Public Property QuoteMediaUser As String Implements Common.IApplicationOptions.QuoteMediaUser
        Get
            Return _options.QuoteMediaUser
        End Get
        Set

            _options.QuoteMediaUser = Value
            ' Raised on every assignment, even when the value is unchanged, because no comparison
            ' with the old value is made.
            RaiseEvent OptionsChanged("QuoteMediaUser")

        End Set
    End Property

    Public Property QuoteMediaPassword As String Implements Common.IApplicationOptions.QuoteMediaPassword
        Get
            Return _options.QuoteMediaPassword
        End Get
        Set

            _options.QuoteMediaPassword = Value
            RaiseEvent OptionsChanged("QuoteMediaPassword")

        End Set
    End Property
    ''' <summary>
    ''' Migrated from the integer My.Settings.DataCenter by UpdateOptionsFromSettings.
    ''' </summary>
    Public Property QuoteMediaDataCenter As Integer Implements Common.IApplicationOptions.QuoteMediaDataCenter
        Get
            Return _options.QuoteMediaDataCenter
        End Get
        Set

            _options.QuoteMediaDataCenter = Value
            RaiseEvent OptionsChanged("QuoteMediaDataCenter")

        End Set
    End Property
    Public Property QuoteMediaWebMasterId As String Implements Common.IApplicationOptions.QuoteMediaWebMasterId
        Get
            Return _options.QuoteMediaWebMasterId
        End Get
        Set

            _options.QuoteMediaWebMasterId = Value
            RaiseEvent OptionsChanged("QuoteMediaWebMasterId")

        End Set
    End Property

    Public Property QuoteMediaDataReplacementWarning As Boolean Implements Common.IApplicationOptions.QuoteMediaDataReplacementWarning
        Get
            Return _options.QuoteMediaDataReplacementWarning
        End Get
        Set

            _options.QuoteMediaDataReplacementWarning = Value
            RaiseEvent OptionsChanged("QuoteMediaDataReplacementWarning")

        End Set
    End Property

    Public Property QuoteMediaProMode As Boolean Implements Common.IApplicationOptions.QuoteMediaProMode
        Get
            Return _options.QuoteMediaProMode
        End Get
        Set

            _options.QuoteMediaProMode = Value
            RaiseEvent OptionsChanged("QuoteMediaProMode")

        End Set
    End Property

    ''' <summary>
    ''' UpdateOptionsFromSettings does not copy this value, so after a migration it keeps whatever
    ''' the new store starts with.
    ''' </summary>
    Public Property QuoteMediaIsActive As Boolean Implements Common.IApplicationOptions.QuoteMediaIsActive
        Get
            Return _options.QuoteMediaIsActive
        End Get
        Set

            _options.QuoteMediaIsActive = Value
            RaiseEvent OptionsChanged("QuoteMediaIsActive")

        End Set
    End Property

    ''' <summary>
    ''' This and the other ReadOnly properties have no setter here and raise no event; their values
    ''' come only from what the store loaded.
    ''' </summary>
    Public ReadOnly Property QuoteMediaHost As String Implements Common.IApplicationOptions.QuoteMediaHost

        Get
            Return _options.QuoteMediaHost
        End Get
    End Property

    Public ReadOnly Property QuoteMediaApiUrl As String Implements Common.IApplicationOptions.QuoteMediaApiUrl

        Get
            Return _options.QuoteMediaApiUrl

        End Get
    End Property

    Public ReadOnly Property QuoteMediaAuthenticationUrl As String Implements Common.IApplicationOptions.QuoteMediaAuthenticationUrl
        Get
            Return _options.QuoteMediaAuthenticationUrl
        End Get
    End Property

    Public ReadOnly Property QuoteMediaRtdUrl As String Implements Common.IApplicationOptions.QuoteMediaRtdUrl
        Get
            Return _options.QuoteMediaRtdUrl
        End Get
    End Property

    Public Property BarChartUser As String Implements Common.IApplicationOptions.BarChartUser
        Get
            Return _options.BarChartUser
        End Get
        Set

            _options.BarChartUser = Value
            RaiseEvent OptionsChanged("BarChartUser")

        End Set
    End Property

    Public Property BarChartPassword As String Implements Common.IApplicationOptions.BarChartPassword
        Get
            Return _options.BarChartPassword
        End Get
        Set

            _options.BarChartPassword = Value
            RaiseEvent OptionsChanged("BarChartPassword")

        End Set
    End Property

    Public Property BarChartUseRealTime As Boolean Implements Common.IApplicationOptions.BarChartUseRealTime
        Get
            Return _options.BarChartUseRealTime
        End Get
        Set

            _options.BarChartUseRealTime = Value
            RaiseEvent OptionsChanged("BarChartUseRealTime")

        End Set
    End Property

    Public Property BenzingaUserName As String Implements Common.IApplicationOptions.BenzingaUserName
        Get
            Return _options.BenzingaUserName
        End Get
        Set

            _options.BenzingaUserName = Value
            RaiseEvent OptionsChanged("BenzingaUserName")

        End Set
    End Property

    Public Property BenzingaPassword As String Implements Common.IApplicationOptions.BenzingaPassword
        Get
            Return _options.BenzingaPassword
        End Get
        Set

            _options.BenzingaPassword = Value
            RaiseEvent OptionsChanged("BenzingaPassword")

        End Set
    End Property

    ''' <summary>
    ''' Read from the shared store. It has no link in this file to the module-level
    ''' DatabaseConnectionString, which is downloaded separately.
    ''' </summary>
    Public ReadOnly Property DatabaseConnectionString As String Implements Common.IApplicationOptions.DatabaseConnectionString
        Get
            Return _options.DatabaseConnectionString
        End Get
    End Property


    Public ReadOnly Property NorriRiaHost As String Implements Common.IApplicationOptions.NorriRiaHost
        Get
            Return _options.NorriRiaHost

        End Get
    End Property

    ''' <summary>
    ''' Comes from the store. The module also has its own NorriRiaEncryptedUsername, computed from
    ''' My.Settings.UserName, and the two are not kept in step here.
    ''' </summary>
    Public ReadOnly Property NorriRiaEncryptedUsername As String Implements Common.IApplicationOptions.NorriRiaEncryptedUsername
        Get
            Return _options.NorriRiaEncryptedUsername

        End Get
    End Property

    ''' <summary>
    ''' Migrated from My.Settings.UserName, not from a setting with a matching name.
    ''' </summary>
    Public Property NorriRiaUsername As String Implements Common.IApplicationOptions.NorriRiaUsername
        Get
            Return _options.NorriRiaUsername
        End Get
        Set

            _options.NorriRiaUsername = Value
            RaiseEvent OptionsChanged("NorriRiaUsername")

        End Set
    End Property

    Public Property UDUserName As String Implements Common.IApplicationOptions.UDUserName
        Get
            Return _options.UDUserName
        End Get
        Set

            _options.UDUserName = Value
            RaiseEvent OptionsChanged("UDUserName")

        End Set
    End Property

    Public Property UDPassword As String Implements Common.IApplicationOptions.UDPassword
        Get
            Return _options.UDPassword
        End Get
        Set

            _options.UDPassword = Value
            RaiseEvent OptionsChanged("UDPassword")

        End Set
    End Property

    ''' <summary>
    ''' Neither the API key nor the model is copied from My.Settings during migration, so both exist
    ''' only in the settings file.
    ''' </summary>
    Public Property ChatGPTApiKey As String Implements Common.IApplicationOptions.ChatGPTApiKey
        Get
            Return _options.ChatGPTApiKey
        End Get
        Set(value As String)
            _options.ChatGPTApiKey = value
            RaiseEvent OptionsChanged("ChatGPTApiKey")
        End Set
    End Property

    Public Property ChatGPTModel As String Implements Common.IApplicationOptions.ChatGPTModel
        Get
            Return _options.ChatGPTModel
        End Get
        Set(value As String)
            _options.ChatGPTModel = value
            RaiseEvent OptionsChanged("ChatGPTModel")
        End Set
    End Property

    ''' <summary>
    ''' The appSettings key NorriRia.ChatGPTEndpoint, else the vendor's address; it is not held in the settings file and no setter changes it.
    ''' </summary>
    Public ReadOnly Property ChatGPTEndpoint As String Implements Common.IApplicationOptions.ChatGPTEndpoint
        Get
            ' Read from the configuration on every call, with no caching. If coalesces only
            ' Nothing, so only a missing key falls back; a key that is present with an empty value
            ' is returned unchanged.
            Return If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ChatGPTEndpoint"), "https://api.openai.com/v1/chat/completions")
        End Get
    End Property

    ''' <summary>
    ''' Persists My.Settings first, then writes the shared store to DefaultFileName.
    ''' </summary>
    Public Overloads Sub Save(Optional ByVal filePath As String = Nothing) Implements Common.IApplicationOptions.Save

        My.Settings.Save()
        ' When no Load has run, the store does not exist yet. It is then built from My.Settings so
        ' the written file reflects those values instead of failing on a null store.
        If _options IsNot Nothing Then
            _options.Save(DefaultFileName)
        Else
            UpdateOptionsFromSettings()
            _options.Save(DefaultFileName)
        End If
    End Sub

    Public Overloads Sub Load(Optional ByVal filePath As String = Nothing) Implements Common.IApplicationOptions.Load
        ' Creates the store lazily so Load works as the very first call on any instance.
        If _options Is Nothing Then
            _options = New Common.FileApplicationOptions
        End If
        ' The file takes precedence over My.Settings. Once it exists, later changes made only to
        ' My.Settings are not picked up by Load.
        If File.Exists(DefaultFileName) Then
            _options.Load(DefaultFileName)
        Else
            ' If migration hasn't created the file yet
            My.Settings.Reload()
            UpdateOptionsFromSettings()
            ' Writing the file at once means the next Load takes the file branch and does not
            ' migrate again.
            _options.Save(DefaultFileName)
        End If
    End Sub

    ''' <summary>
    ''' Built once per instance, under the user's roaming application data folder, in a NorriRia
    ''' subfolder as appsettings.json.
    ''' </summary>
    Private ReadOnly Property DefaultFileName
        Get
            ' The folder lookup runs only on first access per instance. The NorriRia directory is
            ' not created by this property.
            If String.IsNullOrEmpty(_defaultFileName) Then
                _defaultFileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorriRia", "appsettings.json")
            End If
            Return _defaultFileName
        End Get
    End Property
    Private _defaultFileName As String

    ''' <summary>
    ''' Copies the persisted My.Settings values into the store, creating the store if needed.
    ''' Several keys have short names that differ from their targets, for example barchartu to
    ''' BarChartUser and bc_rtd_mode to BarChartUseRealTime. QuoteMediaIsActive, the ChatGPT values
    ''' and the read-only properties are not copied.
    ''' </summary>
    Private Sub UpdateOptionsFromSettings()
        If _options Is Nothing Then
            _options = New Common.FileApplicationOptions
        End If
        _options.QuoteMediaUser = My.Settings.qm_username
        _options.QuoteMediaPassword = My.Settings.qm_password
        _options.QuoteMediaDataCenter = My.Settings.DataCenter
        _options.QuoteMediaWebMasterId = My.Settings.qm_webmaster_id
        _options.QuoteMediaDataReplacementWarning = My.Settings.qm_show_data_replace_warning
        _options.QuoteMediaProMode = My.Settings.qm_pro_mode

        _options.BarChartUser = My.Settings.barchartu
        _options.BarChartPassword = My.Settings.barchartp
        _options.BarChartUseRealTime = My.Settings.bc_rtd_mode

        _options.BenzingaUserName = My.Settings.BenzingaUserName
        _options.BenzingaPassword = My.Settings.BenzingaPassword

        _options.NorriRiaUsername = My.Settings.UserName
        _options.UDUserName = My.Settings.UDUserName
        _options.UDPassword = My.Settings.UDPassword
    End Sub

    ''' <summary>
    ''' The argument is the name of the property that was assigned, matching the property name
    ''' exactly.
    ''' </summary>
    Public Event OptionsChanged(ByVal ChangedOption As String) Implements Common.IApplicationOptions.OptionsChanged

End Class

''' <summary>
''' Module fields are initialized in declaration order the first time any member of the module is
''' used. Because of this, the GetTable call and the cache creation below run at that moment.
''' </summary>
Module publicvars
    Public UsePredefinedValues As Boolean = False

    Public LastPrice As Dictionary(Of String, Double) = New Dictionary(Of String, Double)
    Public ACCUMULATEDVOLUME As New Dictionary(Of String, Double)

    Public Property RefreshingData As Boolean = False
    Public Property NeedUpdateCacheData As Boolean = False

    ''' <summary>
    ''' Scheduler values whose names end in Ms are milliseconds: 250 is a quarter second, 30000 is
    ''' 30 seconds, 60000 is one minute and 90000 is one and a half minutes.
    ''' </summary>
    Public Property AsyncUdfFetchEnabled As Boolean = True
    ' Scheduler/drain configuration
    Public AsyncDrainPollMs As Integer = 250
    Public AsyncRecalcDebounceMs As Integer = 700
    Public AsyncSettleMs As Integer = 300
    Public AsyncMaxFetchAttempts As Integer = 3
    Public AsyncBackgroundFetchTimeoutMs As Integer = 30000
    Public AsyncBatchTimeoutMs As Integer = 60000
    Public AsyncDrainMaxMs As Integer = 90000
    Public AsyncRecalcLogAfterRetries As Integer = 20
    ''' <summary>
    ''' These two are runtime state, not configuration: a flag and a counter that other code updates
    ''' while running.
    ''' </summary>
    Public AsyncCacheFileLoaded As Boolean = False
    Public AsyncFetchRemaining As Integer = 0

    Public Intrinio As DSIntrinio

    Public QuoteMedia As DSQuoteMedia

    Public DataSellers As List(Of DataSeller)

    Private _NorriRiaEncryptedUsername As String
    ''' <summary>
    ''' Computed from My.Settings.UserName through Common.Compression.Compress and then kept. It is
    ''' recomputed only while the kept value is null or blank, so a later change of UserName is not
    ''' reflected once a value is stored.
    ''' </summary>
    Public ReadOnly Property NorriRiaEncryptedUsername As String
        Get
            If String.IsNullOrWhiteSpace(_NorriRiaEncryptedUsername) Then
                _NorriRiaEncryptedUsername = Common.Compression.Compress(My.Settings.UserName)
            End If
            Return _NorriRiaEncryptedUsername
        End Get
    End Property

    ''' <summary>
    ''' Runs during module initialization. It writes a debug marker and stores the returned "NA";
    ''' the matching call near the end of the fields marks the point where initialization reaches
    ''' that field.
    ''' </summary>
    Public testmesage As String = givemessage("Just entered Public Vars")
    Public chart_Type_Val As String = ""
    Public CallingButtonCaption As String = ""

    Public debug1 As String = ""
    Public DashboardID As Integer = 0
    Public WebChartURL As String = ""

    Public datepicstring As String = ""
    Public oldValue As String
    Public newVal As String
    Public list_download_type As String = ""
    Public screenerID As Integer = 0
    Public screenerData As DataTable = Nothing
    Public symbol_public As String = ""

    Public dataToPutfromFunction As Dictionary(Of Excel.Range, Object) = New Dictionary(Of Excel.Range, Object)

    Public datatableid As Integer = 0
    Public subinfo As String

    Private _databaseConnectionString As String
    ''' <summary>
    ''' Returns the kept value when it is non-empty; otherwise it triggers the remote fetch. If the
    ''' fetch fails, the result can still be Nothing, and the next read tries the download again.
    ''' </summary>
    Property DatabaseConnectionString As String
        Get
            If Not String.IsNullOrEmpty(_databaseConnectionString) Then Return _databaseConnectionString
            GetAndStoreApiUrlAndDbConnection()
            Return _databaseConnectionString
        End Get
        Set(value As String)
            _databaseConnectionString = value
        End Set
    End Property

    Private _mainurlforapisetting As String
    ''' <summary>
    ''' One fetch fills both this value and DatabaseConnectionString, so the first read of either
    ''' one also fills the other. Assigning a value here stops fetches triggered by this property
    ''' only.
    ''' </summary>
    Property mainurlforapisetting As String
        Get
            If Not String.IsNullOrEmpty(_mainurlforapisetting) Then Return _mainurlforapisetting
            GetAndStoreApiUrlAndDbConnection()
            Return _mainurlforapisetting
        End Get
        Set(value As String)
            _mainurlforapisetting = value
        End Set
    End Property

    Public LastValues As Dictionary(Of String, Double) = New Dictionary(Of String, Double)

    Public which_social_media As String = "Twitter"

    Public image_created As Boolean = False

    Public tempvaluestore As String = ""
    Public Short_Time As Integer = 60
    Public Medium_Time As Integer = 3200
    Public Long_Time As Integer = 9000

    Public SelectedAIRange As Excel.Range
    Public SelectedAIRangeAddress As String
    Public SelectedAIRangeData As String

    Public barchartoptiondict As Dictionary(Of String, String)
    ''' <summary>
    ''' GetTable runs during module initialization, so this starts as an empty table with the full
    ''' column set.
    ''' </summary>
    Public BarchartDataTable As DataTable = GetTable()
    Public barchartquotedict As Dictionary(Of String, ddfplus.Quote) = New Dictionary(Of String, ddfplus.Quote)
    Public barchartquotedict_normalstring As Dictionary(Of String, Dictionary(Of String, String)) = New Dictionary(Of String, Dictionary(Of String, String))

    Public cachecount As Integer = 0
    ''' <summary>
    ''' Created with no configuration collection when the module is first used, and then shared by
    ''' all callers in the process.
    ''' </summary>
    Public mycache As ExtendedMemoryCache = New ExtendedMemoryCache("NorriRiaCache", Nothing)


    ''' <summary>
    ''' A Const, so it is compiled into callers; changing it requires rebuilding them.
    ''' </summary>
    Public Const MinCacheSeconds As Integer = 30


    ''' <summary>
    ''' Holds one MemoryCache per string key, so each key's entries expire independently of the
    ''' others.
    ''' </summary>
    Public SymbolQuoteDicHistory As Dictionary(Of String, Runtime.Caching.MemoryCache) = New Dictionary(Of String, Runtime.Caching.MemoryCache)

    Public ListOfStreamingTimeStanmps As List(Of Date)
    Public qmTimeOfLastMessage As DateTime
    Public testmesage1 As String = givemessage("Just completed Public Vars")

    Public columnTypeDict As Dictionary(Of String, Type)

    ''' <summary>
    ''' No return type is declared, so the string "NA" is returned as Object. Its only visible role
    ''' is the debug write.
    ''' </summary>
    Public Function givemessage(ByVal mymessage As String)
        Debug.WriteLine(mymessage)
        Return "NA"
    End Function

    ''' <summary>
    ''' The absolute expiration is counted from the moment of the call, and reads do not extend it.
    ''' For example, an argument of 30 makes the item expire 30 seconds after the policy is built.
    ''' The historical-quotes variant below builds the identical policy.
    ''' </summary>
    Public Function mycachepolicy_pub_var(ByVal myseconds As Integer) As CacheItemPolicy
        Dim CacheItemPolicy As CacheItemPolicy = New CacheItemPolicy()
        CacheItemPolicy.AbsoluteExpiration = DateTime.Now.AddSeconds(myseconds)
        Return CacheItemPolicy
    End Function
    Public Function mycachepolicy_historical_quotes(ByVal myseconds As Integer) As CacheItemPolicy
        Dim CacheItemPolicy As CacheItemPolicy = New CacheItemPolicy()
        CacheItemPolicy.AbsoluteExpiration = DateTime.Now.AddSeconds(myseconds)
        Return CacheItemPolicy
    End Function

    ''' <summary>
    ''' Lowercases the symbol, then checks three suffixes in order, and uppercases the result in
    ''' every case. For example, "ry.to" becomes "ry:ca" and then "RY:CA"; "VOD.L" becomes "vod:LN"
    ''' and then "VOD:LN"; "sap.de" becomes "SAP:FF"; and "msft" becomes "MSFT". The symbol must not
    ''' be Nothing, because ToLower is called on it first. No return type is declared, so the result
    ''' is returned as Object.
    ''' </summary>
    Public Function qm_symbol(ByVal symbol As String)

        symbol = symbol.ToLower

        ' Right is used on the lowercased text, so ".TO" and ".to" match alike.
        If Microsoft.VisualBasic.Right(symbol, 3) = ".to" Then
            symbol = symbol.Replace(".to", ":ca")
            Return symbol.ToUpper
        End If

        If Microsoft.VisualBasic.Right(symbol, 2) = ".l" Then
            symbol = symbol.Replace(".l", ":LN")
            Return symbol.ToUpper
        End If

        If Microsoft.VisualBasic.Right(symbol, 3) = ".de" Then
            symbol = symbol.Replace(".de", ":FF")
            Return symbol.ToUpper
        End If
        Return symbol.ToUpper


    End Function

    ''' <summary>
    ''' Builds a new, empty table on each call with 24 columns, all of type String, including the
    ''' prices, sizes and volumes. Readers must therefore parse numbers themselves. The last seven
    ''' columns repeat fields with a "previous" suffix.
    ''' </summary>
    Public Function GetTable() As DataTable
        ' Create a new DataTable.
        Dim table As DataTable = New DataTable()

        Dim column As DataColumn
        column = New DataColumn()
        column.DataType = System.Type.GetType("System.String")
        column.ColumnName = "symbol"
        table.Columns.Add(column)

        Dim column1 As DataColumn
        column1 = New DataColumn()
        column1.DataType = System.Type.GetType("System.String")
        column1.ColumnName = "timestamp"
        table.Columns.Add(column1)


        Dim column2 As DataColumn = New DataColumn()
        column2.DataType = Type.GetType("System.String")
        column2.ColumnName = "ask"
        table.Columns.Add(column2)

        Dim column3 As DataColumn = New DataColumn()
        column3.DataType = Type.GetType("System.String")
        column3.ColumnName = "asksize"
        table.Columns.Add(column3)

        Dim column4 As DataColumn = New DataColumn()
        column4.DataType = Type.GetType("System.String")
        column4.ColumnName = "bid"
        table.Columns.Add(column4)

        Dim column5 As DataColumn = New DataColumn()
        column5.DataType = Type.GetType("System.String")
        column5.ColumnName = "bidsize"
        table.Columns.Add(column5)

        Dim column6 As DataColumn = New DataColumn()
        column6.DataType = Type.GetType("System.String")
        column6.ColumnName = "change"
        table.Columns.Add(column6)

        Dim column7 As DataColumn = New DataColumn()
        column7.DataType = Type.GetType("System.String")
        column7.ColumnName = "exchange"
        table.Columns.Add(column7)

        Dim column8 As DataColumn = New DataColumn()
        column8.DataType = Type.GetType("System.String")
        column8.ColumnName = "permission"
        table.Columns.Add(column8)

        Dim column9 As DataColumn = New DataColumn()
        column9.DataType = Type.GetType("System.String")
        column9.ColumnName = "last"
        table.Columns.Add(column9)

        Dim column10 As DataColumn = New DataColumn()
        column10.DataType = Type.GetType("System.String")
        column10.ColumnName = "lastsize"
        table.Columns.Add(column10)

        Dim column11 As DataColumn = New DataColumn()
        column11.DataType = Type.GetType("System.String")
        column11.ColumnName = "open"
        table.Columns.Add(column11)

        Dim column12 As DataColumn = New DataColumn()
        column12.DataType = Type.GetType("System.String")
        column12.ColumnName = "high"
        table.Columns.Add(column12)

        Dim column13 As DataColumn = New DataColumn()
        column13.DataType = Type.GetType("System.String")
        column13.ColumnName = "low"
        table.Columns.Add(column13)

        Dim column14 As DataColumn = New DataColumn()
        column14.DataType = Type.GetType("System.String")
        column14.ColumnName = "close"
        table.Columns.Add(column14)

        Dim column15 As DataColumn = New DataColumn()
        column15.DataType = Type.GetType("System.String")
        column15.ColumnName = "volume"
        table.Columns.Add(column15)

        Dim column16 As DataColumn = New DataColumn()
        column16.DataType = Type.GetType("System.String")
        column16.ColumnName = "openinterest"
        table.Columns.Add(column16)


        Dim column17 As DataColumn = New DataColumn()
        column17.DataType = Type.GetType("System.String")
        column17.ColumnName = "lastprevious"
        table.Columns.Add(column17)


        Dim column18 As DataColumn = New DataColumn()
        column18.DataType = Type.GetType("System.String")
        column18.ColumnName = "openprevious"
        table.Columns.Add(column18)


        Dim column19 As DataColumn = New DataColumn()
        column19.DataType = Type.GetType("System.String")
        column19.ColumnName = "highprevious"
        table.Columns.Add(column19)


        Dim column20 As DataColumn = New DataColumn()
        column20.DataType = Type.GetType("System.String")
        column20.ColumnName = "lowprevious"
        table.Columns.Add(column20)


        Dim column21 As DataColumn = New DataColumn()
        column21.DataType = Type.GetType("System.String")
        column21.ColumnName = "closeprevious"
        table.Columns.Add(column21)


        Dim column22 As DataColumn = New DataColumn()
        column22.DataType = Type.GetType("System.String")
        column22.ColumnName = "volumeprevious"
        table.Columns.Add(column22)


        Dim column23 As DataColumn = New DataColumn()
        column23.DataType = Type.GetType("System.String")
        column23.ColumnName = "openinterestprevious"
        table.Columns.Add(column23)

        Return table

    End Function

    ''' <summary>
    ''' Downloads the configuration text, keeps it as the API base URL, then requests the database
    ''' connection string from that base and stores it. Every exception is logged and swallowed, so
    ''' on failure both fields keep their earlier values. The inner Catch handles all exceptions, so
    ''' the outer Catch runs only if that handler itself throws; it then logs and repeats the same
    ''' attempt once.
    ''' </summary>
    Private Sub GetAndStoreApiUrlAndDbConnection()
        Try
            Try

                ' The address comes from the NorriRia.ConfigFileUrl appSetting or, if that is
                ' missing, the built-in default. The appended current time makes each request's
                ' query string differ from the previous one.
                Dim urlapipath As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ConfigFileUrl"), "https://config.example/new+folder/donotdelete.txt") & "?t=" & DateTime.Now.ToLocalTime
                Using webClientapi As New Net.WebClient()
                    Using streamapi As StreamReader = New StreamReader(webClientapi.OpenRead(urlapipath))
                        ' The body is kept verbatim as the API base. The next step appends text to
                        ' it directly, so the body must end in whatever separator the appended
                        ' path needs.
                        _mainurlforapisetting = streamapi.ReadToEnd()
                    End Using
                End Using


                ' This line is reached only when the download succeeded. A download failure skips
                ' it, leaving the connection string unchanged.
                _databaseConnectionString = Common.WebRequestHelper.GetShortString(_mainurlforapisetting & "urlstringfordatabase")

            Catch ex As Exception
                Logging.LogMessageToFile(ex)

            End Try


        Catch ex As Exception
            Logging.LogMessageToFile(ex)

            Try

                ' Identical to the first attempt: it reads the same address, with a fresh time
                ' value.
                Dim urlapipath As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ConfigFileUrl"), "https://config.example/new+folder/donotdelete.txt") & "?t=" & DateTime.Now.ToLocalTime
                Using webClientapi As New Net.WebClient()
                    Using streamapi As StreamReader = New StreamReader(webClientapi.OpenRead(urlapipath))
                        _mainurlforapisetting = streamapi.ReadToEnd()
                    End Using
                End Using


                _databaseConnectionString = Common.WebRequestHelper.GetShortString(_mainurlforapisetting & "urlstringfordatabase")

            Catch ex2 As Exception
                ' A failure here is logged and swallowed too, so the callers' property getters
                ' simply return whatever the fields still hold.
                Logging.LogMessageToFile(ex2)

            End Try

        End Try

    End Sub


End Module

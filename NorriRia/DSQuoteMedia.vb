' Implements a market-data seller that takes its URLs, credentials and flags from shared
' application options and logs in through one authentication provider shared by the whole process.
' It serves data three ways: named XML requests through a request factory (GetList), batched quote
' downloads written into the base cache (RunGroupCall to GetQuotesToCache to GetQuotes to
' GetSecureXDocument, then AddToCache), and real-time values read from an RTD client. The
' constructor must run before anything else, because it builds the shared provider, connects the
' RTD client to the IsActive option and creates the request factory that GetList needs. Option
' changes arrive in OnOptionsUpdated, which re-authenticates, re-points URLs or starts and stops
' streaming. Streaming state is a shared flag guarded by a lock, and RunGroupCall stops and
' restarts streaming around each batch download.
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Security.Authentication
Imports System.Xml
Imports NorriRia.Common

''' <summary>
''' Overrides members of DataSellerWithStream and implements IDataSeller. GetFromCache calls the
''' base cache and only rescales the result, while the IDataSeller readers further down take their
''' values straight from the RTD client.
''' </summary>
Public Class DSQuoteMedia
    Inherits DataSellerWithStream
    Implements IDataSeller

    Public Const ApiSIDExpireMinutes As Integer = 29
    Public Overrides Property Code As Int32 = 1
    Public Overrides Property Name As String = "QuoteMedia"
    Public Overrides Property Prefix As String = "QM"

    ''' <summary>
    ''' The setter throws the assigned value away, so the URL is always read live from the options.
    ''' A data-center change therefore shows up on the next read without anything being reassigned
    ''' here.
    ''' </summary>
    Public Overrides Property ApiUrl As String
        Get
            Return _applicationOptions.QuoteMediaApiUrl
        End Get
        Set(value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Read live in the same way as ApiUrl. The value is pushed into the shared provider in the
    ''' constructor, when the data center changes and on every StartStreaming, and
    ''' ValidateCredentials passes it on directly.
    ''' </summary>
    Public Overrides Property AuthUrl As String
        Get
            Return _applicationOptions.QuoteMediaAuthenticationUrl
        End Get
        Set(value As String)
            'Do nothing
        End Set
    End Property
    ''' <summary>
    ''' Batch size limit used by RunGroupCall. A wait-list key with 250 tickers is sent as batches
    ''' of 100, 100 and 50.
    ''' </summary>
    Public Overrides Property MaxSymbolsPerCall As Integer = 100
    ''' <summary>
    ''' Table of supported request names. Each entry pairs a method name with XPath-style node paths
    ''' into its XML response and with a second list of names. The getQuotesMini entry passes
    ''' Nothing for that second list.
    ''' </summary>
    Public Overrides Property Functions As DataSellerFunction() = {New DataSellerFunction("getChartData",
                                                                                          New String() {"/results/intraday/interval"},
                                                                                          New String() {"startdatetime"}),
                                                                   New DataSellerFunction("getEnhancedQuotes",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/fundamental",
                                                                                                        "/results/quote/classification"},
                                                                                          New String() {"symbolstring",
                                                                                                        "datatype",
                                                                                                        "delaymin",
                                                                                                        "datetime"}),
                                                                   New DataSellerFunction("getExchangeHistory",
                                                                                          New String() {"/results/history/eoddata"},
                                                                                          New String() {"symbolstring",
                                                                                                        "datatype",
                                                                                                        "adjusted",
                                                                                                        "unadjusted"}),
                                                                   New DataSellerFunction("getFullHistory",
                                                                                          New String() {"/results/history/eoddata"},
                                                                                          New String() {"date",
                                                                                                        "symbolstring",
                                                                                                        "adjusted"}),
                                                                   New DataSellerFunction("getHistory",
                                                                                          New String() {"/results/history/eoddata"},
                                                                                          New String() {"date",
                                                                                                        "symbolstring",
                                                                                                        "adjusted"}),
                                                                   New DataSellerFunction("getIntervals",
                                                                                          New String() {"/results/intraday/interval"},
                                                                                          New String() {"startdatetime",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getIntraday",
                                                                                          New String() {"/results/intraday/interval"},
                                                                                          New String() {"startdatetime"}),
                                                                   New DataSellerFunction("getIntradayHistory",
                                                                                          New String() {"/results/intraday/interval"},
                                                                                          New String() {"startdatetime"}),
                                                                   New DataSellerFunction("getQuotesMiniByExchange",
                                                                                          New String() {"/results/quote"},
                                                                                          New String() {"key",
                                                                                                        "equityinfo",
                                                                                                        "pricedata"}),
                                                                   New DataSellerFunction("getRecentTradesBySymbol",
                                                                                          New String() {"/results/trades/trade"},
                                                                                          New String() {"datetime"}),
                                                                   New DataSellerFunction("getHistoricTradesBySymbol",
                                                                                          New String() {"/results/trades/trade"},
                                                                                          New String() {"datetime"}),
                                                                   New DataSellerFunction("getListingChangesByCountry",
                                                                                          New String() {"/results/newlistedsymbols/newlisted/key",
                                                                                                        "/results/delistedsymbols/delisted/key",
                                                                                                        "/results/changedsymbols/changed/key"},
                                                                                          New String() {"date"}),
                                                                   New DataSellerFunction("getLookupSymbols",
                                                                                          New String() {"/results/lookupdata"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getMarketOpenStatus",
                                                                                          New String() {"/results/marketopenstatus"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getQuotesMini",
                                                                                          New String() {"/results/quote"}, Nothing),
                                                                   New DataSellerFunction("getOptionChain",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/contract"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getOptionChainSymbols",
                                                                                          New String() {"/results/symbol"},
                                                                                          New String() {"symbol"}),
                                                                   New DataSellerFunction("getOptionMarketStats",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/contract"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("OptionsLargestTradesStats",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/contract"},
                                                                                          New String() {"symbolstring",
                                                                                                        "datetime"}),
                                                                   New DataSellerFunction("getOptionQuotes",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/contract",
                                                                                                        "/results/quote/greeks"},
                                                                                          New String() {"symbolstring",
                                                                                                       "datetime"}),
                                                                   New DataSellerFunction("getOptions",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/contract"},
                                                                                          New String() {"symbolstring",
                                                                                                        "datetime"}),
                                                                   New DataSellerFunction("getRecentOptionStats",
                                                                                          New String() {"/results/history/eoddata",
                                                                                                        "/results/history/callopenint",
                                                                                                        "/results/history/putopenint"},
                                                                                          New String() {"symbolstring",
                                                                                                        "start",
                                                                                                        "end"}),
                                                                   New DataSellerFunction("getHeadlines",
                                                                                          New String() {"/results/news/headline",
                                                                                                        "/results/news/storyurl"},
                                                                                          New String() {"topicstring",
                                                                                                        "datetime"}),
                                                                   New DataSellerFunction("getHeadlinesStory",
                                                                                          New String() {"/results/news/headline",
                                                                                                        "/results/news/story"},
                                                                                          New String() {"topicstring",
                                                                                                        "datetime"}),
                                                                   New DataSellerFunction("getHeadlinesticker",
                                                                                          New String() {"/results/news/newsitem/headline",
                                                                                                        "/results/news/story"},
                                                                                          New String() {"datetime",
                                                                                                        "source"}),
                                                                   New DataSellerFunction("getAnalyst",
                                                                                          New String() {"/results/analysts/strongbuy",
                                                                                                        "/results/analysts/moderatebuy",
                                                                                                        "/results/analysts/hold",
                                                                                                        "/results/analysts/moderatesell",
                                                                                                        "/results/analysts/strongsell",
                                                                                                        "/results/analysts/meanrecommend",
                                                                                                        "/results/analysts/industryComparison"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getBrokerratingsByCountry",
                                                                                          New String() {"/results/brokerratings/brokerrating"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getCompanybysymbol",
                                                                                          New String() {"/results/company/profile",
                                                                                                        "/results/company/classification",
                                                                                                        "/results/company/shareinfo/annualinfo",
                                                                                                        "/results/company/shareinfo/priceinfo",
                                                                                                        "/results/company/shareinfo/pricechange",
                                                                                                        "/results/company/shareinfo/shareinformation",
                                                                                                        "/results/company/shareinfo/holdings",
                                                                                                        "/results/company/keyratios/incomestatements",
                                                                                                        "/results/company/keyratios/financialstrength",
                                                                                                        "/results/company/keyratios/valuationmeasures",
                                                                                                        "/results/company/keyratios/dividendsplits",
                                                                                                        "/results/company/keyratios/profitability",
                                                                                                        "/results/company/keyratios/assets"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getCompanyLogos",
                                                                                          New String() {"/results/logos/logurl"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getInsiderSummaryBySymbol",
                                                                                          New String() {"/results/insidersummary/holdings/prev3mons",
                                                                                                        "/results/insidersummary/holdings/prev6mons",
                                                                                                        "/results/insidersummary/holdings/prev12mons"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getProfiles",
                                                                                          New String() {"/company/symbolinfo",
                                                                                                        "/company/profile/shortdescription",
                                                                                                        "/company/profile/longdescription",
                                                                                                        "/company/profile/info/address",
                                                                                                        "/company/profile/details/ceo",
                                                                                                        "/company/profile/details/employees",
                                                                                                        "/company/profile/details/auditor",
                                                                                                        "/company/profile/details/indices/index/indexsymbol",
                                                                                                        "/company/profile/classification/sector",
                                                                                                        "/company/profile/classification/industry"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getMarketActivityStats",
                                                                                          New String() {"/results/marketactivity/issuesadvanced",
                                                                                                        "/results/marketactivity/issuesdeclined",
                                                                                                        "/results/marketactivity/issuesunchanged",
                                                                                                        "/results/marketactivity/totalissues",
                                                                                                        "/results/marketactivity/advancedsharevolume",
                                                                                                        "/results/marketactivity/declinedsharevolume",
                                                                                                        "/results/marketactivity/unchangedsharevolume",
                                                                                                        "/results/marketactivity/totalsharevolume",
                                                                                                        "/results/marketactivity/issues52weekhigh",
                                                                                                        "/results/marketactivity/issues52weeklow",
                                                                                                        "/results/marketactivity/totalvalue",
                                                                                                        "/results/marketactivity/totaltrades"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getMarketStats",
                                                                                          New String() {"/results/quote/pricedata",
                                                                                                        "/results/quote/fundamental",
                                                                                                        "/results/quote/pricedata"},
                                                                                          New String() {"symbolstring"}
                                                                                          ),
                                                                   New DataSellerFunction("getEarningsEstimates",
                                                                                          New String() {"/results/targetPriceHistory/highTargetPriceEstimate",
                                                                                                        "/results/targetPriceHistory/lowTargetPriceEstimate",
                                                                                                        "/results/targetPriceHistory/meanTargetPriceEstimate",
                                                                                                        "/results/targetPriceHistory/standardDeviation",
                                                                                                        "/results/targetPriceHistory/dateMostRecentEstimate",
                                                                                                        "/results/consensusEpsEstimatesTrends/current",
                                                                                                        "/results/consensusEpsEstimatesTrends/days7Ago",
                                                                                                        "/results/consensusEpsEstimatesTrends/days30Ago",
                                                                                                        "/results/consensusEpsEstimatesTrends/days60Ago",
                                                                                                        "/results/consensusEpsEstimatesTrends/days90Ago",
                                                                                                        "/results/earningsSurprise/epsEstimate/current",
                                                                                                        "/results/earningsSurprise/epsActual/current",
                                                                                                        "/results/earningsSurprise/epsDifference/current"},
                                                                                          New String() {"symbolstring"}
                                                                                          ),
                                                                   New DataSellerFunction("getEarningsEstimatesByCountry",
                                                                                          New String() {"/results/earningsestimates/earningsestimate"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getEarningsEstimatesBySymbol",
                                                                                          New String() {"/results/earningsestimates/earningsestimate"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"}),
                                                                   New DataSellerFunction("getEarningsEventsBySymbol",
                                                                                          New String() {"/results/earningsevents/event"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getEarningsPreannouncesBySymbol",
                                                                                          New String() {"/results/earningspreannounces/earningspreannounces"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getEarningsPreannouncementsByCountry",
                                                                                          New String() {"/results/earningspreannounces/earningspreannounces"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getEarningsSurprisesByCountry",
                                                                                          New String() {"/results/earningssurprises/earningssurprise"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getEarningsSurprisesBySymbol",
                                                                                          New String() {"/results/earningssurprises/earningssurprise"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date",
                                                                                                        "type"}),
                                                                   New DataSellerFunction("getEarningsSurprisesBySymbol",
                                                                                         New String() {"/results/symbolEarnings/earning"},
                                                                                         New String() {"symbolstring",
                                                                                                       "quarterEnd",
                                                                                                       "period"}),
                                                                   New DataSellerFunction("getIndicatorsBySymbol",
                                                                                              New String() {"/results/dividends/dividend",
                                                                                                            "/results/dividends/splits/split",
                                                                                                            "/results/dividends/splits/earnings/earning"},
                                                                                              New String() {"symbolstring",
                                                                                                            "quarterEnd",
                                                                                                            "period"}),
                                                                   New DataSellerFunction("getEarningsSurprisesDelta",
                                                                                          New String() {"/results/result"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getEarningsEventsDelta",
                                                                                          New String() {"/results/result"},
                                                                                          New String() {"symbolstring"}),
                                                                   New DataSellerFunction("getDividendsByCountry",
                                                                                          New String() {"/results/dividends/dividend"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"}),
                                                                   New DataSellerFunction("getDividendsByExchange",
                                                                                          New String() {"/results/dividends/dividend"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"}),
                                                                   New DataSellerFunction("getDividendsBySymbol",
                                                                                          New String() {"/results/dividends/dividend"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"}),
                                                                   New DataSellerFunction("getDividendsDelta",
                                                                                          New String() {"/results/dividends/dividend"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"}),
                                                                   New DataSellerFunction("getBasicFundData",
                                                                                          New String() {"/results/funds/fund/fundinfo"},
                                                                                          New String() {"symbolstring",
                                                                                                        "date"})
                                                                   }

    ''' <summary>
    ''' One RTD client per instance, built in the constructor. The object kept here is the one
    ''' returned by WithUrl.
    ''' </summary>
    Private _rtdClient As IRtdClient
    ''' <summary>
    ''' Shared by all instances and created once, by the first constructor to run. All instances
    ''' therefore use one session, and a forced re-authentication from any instance affects the
    ''' others.
    ''' </summary>
    Private Shared _authenticationProvider As IAuthenticationProvider

    ''' <summary>
    ''' Source of every URL, credential and flag read in this class. Its OptionsChanged event drives
    ''' OnOptionsUpdated.
    ''' </summary>
    Private ReadOnly _applicationOptions As NorriRia.Common.IApplicationOptions
    Private ReadOnly _requestFactory As IRequestFactory
    Private ReadOnly _progressReporter As IProgressReporter
    ''' <summary>
    ''' Only handed on to the request factory; nothing in this class checks it directly.
    ''' </summary>
    Private ReadOnly _cancellationToken As Threading.CancellationToken

    Private isRefreshing As Boolean

    Private Shared _isActiveCache As Boolean = False
    Private Shared _isActiveCacheTime As DateTime = DateTime.MinValue
    Private Shared _isActiveCallCount As Integer = 0
    Private Shared ReadOnly _isActiveCallers As New Dictionary(Of String, Integer)
    Private Shared ReadOnly _isActiveLock As New Object()

    ' Track streaming state
    Private Shared _isStreamingActive As Boolean = False
    ''' <summary>
    ''' _streamingLock serialises StartStreaming and StopStreaming around the shared
    ''' _isStreamingActive flag. Because that flag is shared, one instance's running stream turns
    ''' another instance's StartStreaming into a no-op until StopStreaming clears it.
    ''' </summary>
    Private Shared ReadOnly _streamingLock As New Object()
    ''' <summary>
    ''' Guards only the one-time creation of the shared authentication provider in the constructor.
    ''' </summary>
    Private Shared ReadOnly _lock As New Object()

    ' Extract caller information from stack trace for forensic diagnostics
    Private Function ExtractCallerInfo(stackTrace As String) As String
        ' Scans only the fourth through ninth non-empty stack-trace lines (indexes 3 to 8, fewer
        ' if the trace is shorter). It returns the first line that names a NorriRia method other
        ' than a System frame, this method or the IsActive getter. Any exception while parsing
        ' becomes a "ParseError: ..." string, so the method never throws to its caller.
        Try
            Dim lines = stackTrace.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)

            ' Look for the first non-getter, non-"ExtractCallerInfo" line
            For i = 3 To Math.Min(lines.Length - 1, 8)
                Dim line = lines(i).Trim()
                ' This test guards the Substring below. Without it, IndexOf would return -1 and
                ' the cut would start at index 3 instead of just after the marker.
                If line.Contains(" at ") Then
                    ' Adding 4 skips the text " at " itself. The Replace below removes every
                    ' "NorriRia.", so NorriRia.Common.X becomes Common.X.
                    Dim methodPart = line.Substring(line.IndexOf(" at ") + 4)

                    ' Remove parameters for cleaner output
                    If methodPart.Contains("(") Then
                        ' Cuts at the first "(", so "NorriRia.Common.Foo.Bar(Int32 x)" becomes
                        ' "NorriRia.Common.Foo.Bar". A frame with no parameter list passes through
                        ' unchanged.
                        methodPart = methodPart.Substring(0, methodPart.IndexOf("("))
                    End If

                    ' Skip System, property getters, and this method itself
                    If Not methodPart.Contains("System.") AndAlso
                       Not methodPart.Contains("ExtractCallerInfo") AndAlso
                       Not methodPart.Contains("get_IsActive") AndAlso
                       methodPart.Contains("NorriRia.") Then
                        ' Clean up NorriRia namespace for readability
                        Return methodPart.Replace("NorriRia.", "")
                    End If
                End If
            Next

            ' Reached when no line in the window qualifies. That includes traces with fewer than
            ' four non-empty lines, where the loop body never runs.
            Return "Unknown"
        Catch ex As Exception
            Return $"ParseError: {ex.Message}"
        End Try
    End Function

    ''' <summary>
    ''' The order of steps matters. The options must be stored before AuthUrl and RTDUrl are read,
    ''' and the shared provider must exist before the RTD client and the request factory are built
    ''' around it. _rtdClient must also be set before the auto-enable step, because
    ''' OnOptionsUpdated, attached just below, uses it when handling QuoteMediaIsActive.
    ''' </summary>
    Public Sub New(ByRef applicationOptions As NorriRia.Common.IApplicationOptions, ByRef cancellationToken As System.Threading.CancellationToken)
        _cancellationToken = cancellationToken
        _applicationOptions = applicationOptions
        ' Every instance subscribes. With several instances, each one runs OnOptionsUpdated and
        ' each forces its own re-authentication of the same shared provider.
        AddHandler _applicationOptions.OptionsChanged, AddressOf OnOptionsUpdated

        ' Double-checked creation. The outer test avoids taking _lock once the provider exists,
        ' and the inner test stops two threads that both passed the outer test from building two
        ' providers.
        If _authenticationProvider Is Nothing Then
            SyncLock _lock
                If _authenticationProvider Is Nothing Then
                    ' Builds the provider as a chain. The base provider does the login, the
                    ' auto-restore decorator wraps it together with a cloud password store, and
                    ' the share-SID decorator's GetInstance wraps that. WithAuthenticationUrl then
                    ' sets the starting URL from the current options.
                    Dim quoteMediaAuthenticationProvider = New QuoteMediaAuthenticationProvider(_applicationOptions)
                    Dim authenticationProviderPasswordAutoRestoreDecorator = New QouteMediaAuthenticationProviderPasswordAutoRestoreDecorator(
                        quoteMediaAuthenticationProvider,
                        _applicationOptions,
                        New Global.NorriRia.Common.NorriRia.Common.CloudStorage.QuoteMediaPasswordStorage(_applicationOptions))
                    _authenticationProvider = QouteMediaAuthenticationProviderShareSidDecorator.GetInstance(
                        authenticationProviderPasswordAutoRestoreDecorator, _applicationOptions).WithAuthenticationUrl(AuthUrl)
                End If
            End SyncLock
        End If

        ' The callback is a lambda, not a captured value, so the RTD client reads IsActive as it
        ' stands at each call rather than as it was at construction.
        Dim rtdClient = New QuoteMediaRtdClient(_authenticationProvider).WithIsActiveCallback(Function() IsActive)
        ' The object returned by WithUrl is the one every later RTD call goes through.
        _rtdClient = rtdClient.WithUrl(RTDUrl)

        ' Auto-enable when existing credentials are detected.
        If Not _applicationOptions.QuoteMediaIsActive AndAlso HasCredentials() Then
            ' Switches the seller on when all three credentials are filled in but the active flag
            ' is off. Save writes the changed flag back through the options object.
            Logging.LogMessageToFile("Auto-enabling QuoteMedia: existing credentials detected")
            _applicationOptions.QuoteMediaIsActive = True
            _applicationOptions.Save()
        End If

        ' The progress reporter is created here and handed to the request factory. The factory is
        ' built last because it takes this instance, the shared provider, the reporter and the
        ' cancellation token.
        _progressReporter = New ExcelProgressReporter()
        _requestFactory = New QuoteMediaRequestFactory(Me, _authenticationProvider, _applicationOptions, _progressReporter, _cancellationToken)
    End Sub

    Private Function HasCredentials() As Boolean
        ' All three values must be non-blank. A password made only of whitespace counts as
        ' missing.
        Return Not String.IsNullOrWhiteSpace(_applicationOptions.QuoteMediaWebMasterId) _
            AndAlso Not String.IsNullOrWhiteSpace(_applicationOptions.QuoteMediaUser) _
            AndAlso Not String.IsNullOrWhiteSpace(_applicationOptions.QuoteMediaPassword)
    End Function

    ''' <summary>
    ''' With forceNew the shared provider logs in again; otherwise it returns its current session
    ''' ID. The result is Nothing only when no provider exists.
    ''' </summary>
    Public Function GetSessionId(Optional forceNew As Boolean = False) As String
        If _authenticationProvider Is Nothing Then Return Nothing
        Return If(forceNew,
            _authenticationProvider.ForceAuthenticate(),
            _authenticationProvider.GetSid())
    End Function

    ''' <summary>
    ''' Reads the options value. GetQuotes does not use this property; it picks its webmaster ID
    ''' from application settings instead.
    ''' </summary>
    Public ReadOnly Property WebMasterId As String
        Get
            Return _applicationOptions.QuoteMediaWebMasterId
        End Get
    End Property

    ''' <summary>
    ''' Live read of the options flag. StartStreaming checks it, and the RTD client calls it through
    ''' the callback set in the constructor.
    ''' </summary>
    Public Overrides ReadOnly Property IsActive As Boolean
        Get
            Return _applicationOptions.QuoteMediaIsActive
        End Get
    End Property

    ''' <summary>
    ''' Live read. It is re-applied to the RTD client on every StartStreaming and whenever the data
    ''' center changes.
    ''' </summary>
    Public ReadOnly Property RTDUrl As String
        Get
            Return _applicationOptions.QuoteMediaRtdUrl
        End Get
    End Property

    ''' <summary>
    ''' Reacts to one changed option by name and ignores names it does not list. Errors are logged
    ''' and swallowed, so a failure here does not go back to whatever raised OptionsChanged.
    ''' </summary>
    Private Sub OnOptionsUpdated(optionName As String)
        Try
            Select Case optionName
                Case "QuoteMediaDataCenter"
                    Logging.LogMessageToFile("OnOptionsUpdated: DataCenter changed - re-authenticating")
                    ' AuthUrl already reflects the new data center, so the provider is re-pointed
                    ' before the forced login. The RTD client is then re-pointed to the matching
                    ' RTDUrl.
                    _authenticationProvider.WithAuthenticationUrl(AuthUrl).ForceAuthenticate()
                    _rtdClient.WithUrl(RTDUrl)
                Case "QuoteMediaPassword"
                    Logging.LogMessageToFile("OnOptionsUpdated: Password changed - re-authenticating")
                    ' The URL has not changed, so only a fresh login with the new password is
                    ' forced.
                    _authenticationProvider.ForceAuthenticate()
                Case "QuoteMediaUser", "QuoteMediaWebMasterId"
                    ' Credentials changed - disable until user re-tests connection
                    ' to avoid stale SID issues when users bounce between profiles
                    Logging.LogMessageToFile($"OnOptionsUpdated: {optionName} changed - disabling until re-tested")
                    ' Only the flag is cleared here. Streaming stops through the
                    ' QuoteMediaIsActive branch if clearing the flag raises that option change.
                    _applicationOptions.QuoteMediaIsActive = False
                Case "QuoteMediaIsActive"
                    ' Start or stop streaming based on new active state
                    If _applicationOptions.QuoteMediaIsActive Then
                        Logging.LogMessageToFile("QuoteMedia activated")
                        ' This check runs without the lock. StartStreaming repeats it under
                        ' _streamingLock, so two callers racing here still start the stream only
                        ' once.
                        If Not _isStreamingActive Then
                            StartStreaming()
                        End If
                    Else
                        Logging.LogMessageToFile("QuoteMedia deactivated")
                        ' StopStreaming has no guard of its own. It always stops the client and
                        ' clears the shared flag, even when nothing was streaming.
                        StopStreaming()
                    End If
            End Select
        Catch ex As Exception
            ' The option name is logged with the message so the failing branch can be identified.
            Logging.LogMessageToFile($"OnOptionsUpdated error for '{optionName}': {ex.Message}")
            Logging.LogMessageToFile(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Drains the wait list. Each key's tickers, minus option symbols, are split into batches and
    ''' downloaded into the cache. It returns False when the list is missing or a step throws, and
    ''' True otherwise, including for an empty list. Finally resets the wait list on every path, so
    ''' a batch that failed is not retried on the next run.
    ''' </summary>
    Public Overrides Function RunGroupCall() As Boolean
        Try
            'exit if APICallWaitList doesn't exist
            If APICallWaitList Is Nothing Then
                Return False
            End If
            'exit if APICallWaitList is empty
            If APICallWaitList.Count < 1 Then
                Return True
            End If

            ' Each key is handled on its own, with its own stop, download and restart of
            ' streaming.
            For Each Key In APICallWaitList.Keys
                ' Ignore option calls
                Dim tickers = APICallWaitList(Key).Where(Function(x) Not x.EndsWith("00000000")).ToList
                Dim tickersCount = tickers.Count
                Dim ParamList As New List(Of List(Of String))
                ' A list of exactly MaxSymbolsPerCall tickers still goes as one batch. If the
                ' filter removed every ticker, one empty batch is sent.
                If tickersCount <= Me.MaxSymbolsPerCall Then
                    ParamList.Add(tickers)
                Else
                    For index As Integer = 0 To tickersCount - 1 Step Me.MaxSymbolsPerCall
                        ' This branch runs only when tickersCount exceeds MaxSymbolsPerCall, so
                        ' the inner Min is always MaxSymbolsPerCall and the outer Min trims the
                        ' last batch to what remains. With 250 tickers: index 0 takes 100, index
                        ' 100 takes 100, and index 200 takes Min(100, 50) = 50. Despite its name,
                        ' the value is a count for GetRange, not an end index.
                        Dim endIndex = Math.Min(Math.Min(Me.MaxSymbolsPerCall, tickersCount - 1), tickersCount - index)
                        ParamList.Add(tickers.GetRange(index, endIndex))
                    Next
                End If

                ' No group call -> many single calls
                StopStreaming()
                ' GetQuotes contains no Await, so its tasks are already complete when Task.WhenAll
                ' is awaited, and GetQuotesToCache finishes before it returns. StartStreaming
                ' therefore runs only after the cache is filled, and it does nothing while the
                ' seller is inactive.
                GetQuotesToCache(ParamList)
                StartStreaming()
            Next
            Return True
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            Return False
        Finally
            ' Do not let any symbol downloading fail affect others.
            APICallWaitListReset()
        End Try
    End Function

    Private Function GetSecureXDocument(url As String) As XDocument
        Try
            ' A new handler and client are made for each call, and the Using block disposes the
            ' client. The handler allows only TLS 1.2, so a server that cannot negotiate it fails
            ' the request and lands in the Catch.
            Dim handler As New HttpClientHandler()
            handler.SslProtocols = SslProtocols.Tls12 ' Ensure only TLS 1.2 is used

            Using client As New HttpClient(handler)
                client.DefaultRequestHeaders.Accept.Clear()
                ' Asks for XML. The body is parsed with XDocument.Parse whatever content type
                ' actually comes back.
                client.DefaultRequestHeaders.Accept.Add(New MediaTypeWithQualityHeaderValue("application/xml"))

                ' Make the request and get the response
                Dim response As HttpResponseMessage = client.GetAsync(url).GetAwaiter().GetResult()

                ' Handle non-200 status codes
                If response.StatusCode = System.Net.HttpStatusCode.Forbidden Then
                    ' Handle the 403 Forbidden error specifically
                    Console.WriteLine("Access forbidden to the requested URL: " & url.Split("?"c)(0))
                    ' A 403 is handled before EnsureSuccessStatusCode, so it returns an empty
                    ' document without throwing. The logged URL is cut at "?", so the query
                    ' string, which carries the session ID in GetQuotes, is not written out.
                    Return New XDocument() ' Return an empty document
                End If

                ' For other non-success status codes, throw an exception to be caught below
                response.EnsureSuccessStatusCode()

                ' Read the response content as a string
                Dim xmlContent As String = response.Content.ReadAsStringAsync().GetAwaiter().GetResult()

                ' Load the XML content into an XDocument
                Return XDocument.Parse(xmlContent)
            End Using
        Catch ex As Exception
            ' Handle network errors and any other exceptions
            Console.WriteLine("An error occurred: " & ex.Message)
            ' Network, status and parse failures also return an empty XDocument with no root, the
            ' same value as the 403 case. The only difference is the console message.
            Return New XDocument() ' Return an empty document
        End Try
    End Function

    ''' <summary>
    ''' Rescales percentage metrics from the base cache. If the metric name contains "percent" in
    ''' any case and the value is numeric, the value is divided by 100: a cached 2.5 comes back as
    ''' 0.025, which a percent format shows as 2.5%. Non-numeric values, including Nothing, pass
    ''' through unchanged. Any exception, such as a Nothing metric name failing at ToLower, returns
    ''' Nothing.
    ''' </summary>
    Public Overrides Function GetFromCache(ByVal Symbol As String, ByVal Metric As String) As Object
        Try
            Dim value = MyBase.GetFromCache(Symbol, Metric)
            ' Divide DividendYield and DividenToPriceRatio by 100 so when they formatted to percent they don't look
            ' weird:
            If Metric.ToLower.Contains("percent") AndAlso IsNumeric(value) Then
                value = value / 100
            End If
            Return value
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a named request through the request factory. Args are read as name/value pairs:
    ''' ("symbol", "MSFT", "interval", "5") gives two WithArgument calls. An odd trailing argument
    ''' is ignored because the loop stops at Count - 2.
    ''' </summary>
    Public Overrides Function GetList(ByVal Method As String, ByVal ParamArray Args() As String) As DataTable
        Try
            Dim request = _requestFactory.CreateRequest(Method)
            For i As Integer = 0 To Args.Count - 2 Step 2
                request.WithArgument(Args(i), Args(i + 1))
            Next
            Return request.GetData()
        Catch ex As Exception
            ' On failure the exception is logged in several forms. A one-row table with a single
            ' "Error" column holding the message is then returned instead of throwing, and
            ' GetOhlcHistory tests for that column.
            Logging.LogMessageToFile(ex.InnerException)
            Logging.LogMessageToFile(ex.Message)
            Logging.LogMessageToFile(ex.Source)
            Logging.LogMessageToFile(ex.StackTrace)
            Logging.LogMessageToFile(ex.ToString)
            Dim dt As New DataTable
            dt.Columns.Add("Error", GetType(String))
            Dim newrow As DataRow = dt.NewRow
            newrow("Error") = ex.Message
            dt.Rows.Add(newrow)
            Return dt
        End Try
    End Function

    ''' <summary>
    ''' Reports whether the shared provider's session is valid. Any exception counts as invalid.
    ''' </summary>
    Public Function IsCredentialsValid(Optional user As String = Nothing, Optional pass As String = Nothing) As Boolean
        Try
            Return _authenticationProvider.IsSessionValid()
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tests the given credentials against the current AuthUrl through a shared method of the
    ''' provider class, not through the stored session. Any exception counts as a failure.
    ''' </summary>
    Public Function ValidateCredentials(user As String, pass As String, webMasterId As String) As Boolean
        Try
            Return QuoteMediaAuthenticationProvider.TryAuthenticate(
                webMasterId, user, pass, AuthUrl)
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Turns a currency pair written with an "=X" suffix into "$" form, so "EURUSD=X" becomes
    ''' "$EURUSD". Blank input, input already starting with "$", and input without "=X" all come
    ''' back unchanged.
    ''' </summary>
    Public Overrides Function ConvertCurrenciesString(currencies As String) As String
        If String.IsNullOrWhiteSpace(currencies) Then
            Return currencies
        End If

        If CStr(currencies.First) = "$" Then
            Return currencies
        End If

        Dim findIndex As Integer? = currencies.IndexOf("=X")
        ' The > 0 test excludes both -1 (not found) and 0 ("=X" at the start), so the prefix taken
        ' by Substring is never empty.
        If findIndex > 0 Then
            Return $"${currencies.Substring(0, findIndex.Value)}"
        Else
            Return currencies
        End If
    End Function

    ''' <summary>
    ''' Converts an option symbol to the seller's format with XLLContainer.OptionSymbolConvert and
    ''' the target "qm". A symbol recognised as "FD" format is converted right away. Any other
    ''' symbol is converted only if it is longer than 15 characters, does not start with "@", and
    ''' has its first digit after position 0; everything else is returned unchanged.
    ''' </summary>
    Public Overrides Function ConvertOptionsString(options As String) As String

        If String.IsNullOrWhiteSpace(options) Then
            Return options
        End If

        Dim result As String
        Dim ftype = XLLContainer.RecogniseOptionSymbolFormat(options)
        If ftype = "FD" Then
            result = XLLContainer.OptionSymbolConvert(options, "", "qm")
            Return $"{result}"
        End If

        If options.Length <= 15 OrElse CStr(options.First) = "@" Then
            Return options
        End If
        ' Match.Index is 0 when no digit is found, so the index < 1 test rejects both a symbol
        ' with no digits and one that starts with a digit. A 19-character symbol whose first digit
        ' sits at index 4 passes and is converted.
        Dim index As Integer? = Text.RegularExpressions.Regex.Match(options, "\d").Index
        If Not index.HasValue OrElse index < 1 Then
            Return options
        End If

        result = XLLContainer.OptionSymbolConvert(options, "", "qm")
        Debug.WriteLine($"{result}")
        Return $"{result}"

    End Function

    ''' <summary>
    ''' Blank input is returned as is; anything else is mapped by publicvars.qm_symbol.
    ''' </summary>
    Public Overrides Function ConvertInternationalString(international As String) As String
        If String.IsNullOrWhiteSpace(international) Then
            Return international
        End If

        Return publicvars.qm_symbol(international)
    End Function

    ''' <summary>
    ''' Starts the stream at most once. It skips when the seller is inactive or the shared flag
    ''' shows a stream already running. Before starting, it re-applies AuthUrl to the shared
    ''' provider and RTDUrl to the client, so a stream always starts against the current data center
    ''' even if the options changed while it was stopped.
    ''' </summary>
    Public Overrides Sub StartStreaming()
        SyncLock _streamingLock
            ' Only start if QuoteMedia is active and we haven't already started
            If Not IsActive Then
                Logging.LogMessageToFile("StartStreaming: QuoteMedia not active, skipping")
                Return
            End If
            If _isStreamingActive Then
                Logging.LogMessageToFile("StartStreaming: already active, skipping")
                Return
            End If

            Logging.LogMessageToFile("StartStreaming: starting RTD client")
            _authenticationProvider.WithAuthenticationUrl(AuthUrl)
            _rtdClient.WithUrl(RTDUrl).StartStream()
            ' The flag is set only after StartStream returns. If StartStream throws, the flag
            ' stays False and the next call tries again.
            _isStreamingActive = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Clears the RTD client's subscriptions only. Streaming and the shared flag are left as they
    ''' are.
    ''' </summary>
    Public Overrides Sub RTDUnsubscribeAll()
        _rtdClient.Clear()
    End Sub

    Private Sub RTDSubscribeSymbols(ParamArray symbols() As String)
        _rtdClient.Subscribe(symbols)
    End Sub

    ''' <summary>
    ''' Takes the same lock as StartStreaming, so the two never interleave. Clearing the shared flag
    ''' lets the next StartStreaming actually start the client again.
    ''' </summary>
    Public Overrides Sub StopStreaming()
        SyncLock _streamingLock
            Logging.LogMessageToFile("StopStreaming: stopping RTD client")
            _rtdClient.StopStream()
            _isStreamingActive = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns whatever the RTD client holds for the symbol and metric, typed as Object with no
    ''' HasValue check first.
    ''' </summary>
    Public Overrides Function RTDCacheGet(ByVal Symbol As String, ByVal Metric As String) As Object
        Return _rtdClient.GetValue(Of Object)(Symbol, Metric)
    End Function

    ''' <summary>
    ''' Queues symbols with the RTD client. IsRTDSymbolQueued below asks the same client about that
    ''' queue.
    ''' </summary>
    Public Overrides Sub QueueRTDSymbols(ParamArray symbols() As String)
        _rtdClient.Queue(symbols)
    End Sub

    Public Overrides Function IsRTDSymbolQueued(symbol As String) As Boolean
        Return _rtdClient.IsQueueed(symbol)
    End Function

    ''' <summary>
    ''' Each IDataSeller reader below follows one pattern: HasValue is checked first, so a symbol or
    ''' field the client lacks yields Nothing and GetValue is never called for it.
    ''' </summary>
    Public Function GetLast(symbol As String) As Double? Implements IDataSeller.GetLast
        If _rtdClient.HasValue(symbol, "last") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "last")
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' The timestamp is held as a Long and turned into a Date with ConvertUnixTimeToDate.
    ''' </summary>
    Public Function GetCurrentTimeStamp(symbol As String) As Date? Implements IDataSeller.GetCurrentTimeStamp
        If _rtdClient.HasValue(symbol, "timestamp") Then
            Dim value = _rtdClient.GetValue(Of Long)(symbol, "timestamp")
            Return value.ConvertUnixTimeToDate()
        End If
        Return Nothing
    End Function

    Public Function GetCurrentOpen(ByVal symbol As String) As Double? Implements IDataSeller.GetCurrentOpen
        If _rtdClient.HasValue(symbol, "open") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "open")
        End If
        Return Nothing
    End Function

    Public Function GetCurrentHigh(ByVal symbol As String) As Double? Implements IDataSeller.GetCurrentHigh
        If _rtdClient.HasValue(symbol, "high") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "high")
        End If
        Return Nothing
    End Function

    Public Function GetCurrentLow(ByVal symbol As String) As Double? Implements IDataSeller.GetCurrentLow
        If _rtdClient.HasValue(symbol, "low") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "low")
        End If
        Return Nothing
    End Function

    Public Function GetCurrentClose(ByVal symbol As String) As Double? Implements IDataSeller.GetCurrentClose
        If _rtdClient.HasValue(symbol, "close") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "close")
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Volume is read as a Double, the same as the price fields above.
    ''' </summary>
    Public Function GetCurrentVolume(ByVal symbol As String) As Double? Implements IDataSeller.GetCurrentVolume
        If _rtdClient.HasValue(symbol, "volume") Then
            Return _rtdClient.GetValue(Of Double)(symbol, "volume")
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Fetches intraday intervals through GetList with "symbol" and "interval" arguments. timeFrame
    ''' goes into the String ParamArray, so it is passed as text. A Nothing result or GetList's
    ''' Error table gives Nothing; otherwise each row becomes one OpenHighLowCloseModel, in table
    ''' order.
    ''' </summary>
    Public Function GetOhlcHistory(ByVal symbol As String, ByVal timeFrame As Integer) As OpenHighLowCloseModel() Implements IDataSeller.GetOhlcHistory
        AsyncWorker.EnsureSynchronizationContextExists()
        Dim dt = GetList("getIntervals", "symbol", symbol, "interval", timeFrame)
        If dt Is Nothing OrElse dt.Columns.Contains("Error") Then Return Nothing
        Return dt.AsEnumerable().Select(Function(x) New OpenHighLowCloseModel(x)).ToArray()
    End Function

    ''' <summary>
    ''' The status comes straight from the RTD client; this class keeps no per-symbol state of its
    ''' own.
    ''' </summary>
    Public Function GetRtdSymbolStatus(symbol As String) As SymbolStatus Implements IDataSeller.GetRtdSymbolStatus
        Return _rtdClient.GetSymbolStatus(symbol)
    End Function
    Public ReadOnly Property IsRefreshingRTDSymbols As Boolean Implements IDataSeller.IsRefreshingRTDSymbols
        Get
            Return _rtdClient.IsSymbolsRefreshing
        End Get
    End Property

    ''' <summary>
    ''' Passes a single-symbol request straight to the RTD client.
    ''' </summary>
    Public Sub SubmitRequest(symbol As String) Implements IDataSeller.SubmitRequest
        _rtdClient.SubmitRequest(symbol)
    End Sub

    ''' <summary>
    ''' Downloads every batch with GetQuotes, then writes each symbol's fields into the cache as
    ''' AddToCache(symbol, FIELD, value). As an Async Sub it cannot be awaited by RunGroupCall, so
    ''' every exception is logged here. A failure in any batch makes Task.WhenAll throw, and then no
    ''' batch is cached.
    ''' </summary>
    Private Async Sub GetQuotesToCache(calls As List(Of List(Of String)))
        Try
            ' Fire off all API calls in parallel
            Dim tasks = calls.Select(Function(x) GetQuotes(x.ToArray()))
            ' Select is lazy, so the GetQuotes calls happen when Task.WhenAll enumerates it.
            ' Because GetQuotes has no Await, each call runs to completion in turn on this thread.
            Dim results = Await Task.WhenAll(tasks)

            ' results holds one dictionary per batch, in batch order. These loops flatten them
            ' into symbol, field and value triples.
            For Each result In results
                For Each quoteDict In result
                    For Each config In quoteDict.Value
                        AddToCache(quoteDict.Key, config.Key, config.Value)
                    Next
                Next
            Next
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches one batch of quotes and turns each quote into a dictionary keyed by the upper-case
    ''' symbol. Each entry maps an upper-case element name to its text. One session ID is fetched
    ''' for the whole batch.
    ''' </summary>
    Private Async Function GetQuotes(ParamArray symbols() As String) As Task(Of Dictionary(Of String, Dictionary(Of String, String)))
        'This function is called by GetQuotesToCache when the sp is not running to get a reqular call:
        Dim Result As New Dictionary(Of String, Dictionary(Of String, String))
        Dim xd As New XmlDocument
        Dim sid = _authenticationProvider.GetSid()
        Dim proMode As Boolean = _applicationOptions.QuoteMediaProMode
        Dim wmid As String = ""
        ' The webmaster ID comes from application settings, chosen by the pro-mode option, not
        ' from the QuoteMediaWebMasterId option.
        If (proMode) Then
            wmid = My.Settings.qm_webmaster_id_pro
        Else
            wmid = My.Settings.qm_webmaster_id
        End If

        ' Symbols are joined with commas, so {"MSFT", "IBM"} gives symbols=MSFT,IBM.
        ' "getQuotes.xml" is appended directly to ApiUrl.
        Dim url As String = $"{ApiUrl}getQuotes.xml?webmasterId={wmid}&sid={sid}&symbols={String.Join(",", symbols)}"

        ' The XDocument is read into an XmlDocument so the XPath query below can use SelectNodes.
        xd.Load(GetSecureXDocument(url).CreateReader)

        ' Each /results/quote element becomes one entry. If anything throws while handling a
        ' quote, such as a missing symbolstring attribute or a symbol already added, it is logged,
        ' that quote's processing stops, and the loop moves on.
        For Each node As XmlNode In xd.SelectNodes("/results/quote")

            Try
                Dim Symbol As String = node.Attributes("symbolstring").Value.ToUpper
                Result.Add(Symbol.ToUpper, New Dictionary(Of String, String))

                ' Only two levels below the quote are read. For
                ' <quote><pricedata><last>12</last></pricedata></quote> the entry is LAST = "12".
                ' The middle level's names are dropped, so two sections with a child of the same
                ' name collide.
                For Each child As XmlNode In node
                    For Each grandchild As XmlNode In child.ChildNodes
                        ' A DIVIDEND element nests one level deeper, so its children are flattened
                        ' into the same symbol dictionary as well.
                        If grandchild.Name.ToUpper = "DIVIDEND" Then
                            For Each grandgrandchild As XmlNode In grandchild.ChildNodes
                                If grandgrandchild.HasChildNodes Then
                                    ' This Add is outside the inner Try. A duplicate name here
                                    ' goes to the outer Catch and ends processing for this quote.
                                    Result(Symbol).Add(grandgrandchild.Name.ToUpper, grandgrandchild.FirstChild.Value)
                                End If
                            Next
                        End If
                        ' A duplicate name at this level throws from Add and is logged, and only
                        ' that one field is lost.
                        Try
                            If grandchild.HasChildNodes Then
                                ' FirstChild.Value is the text of a text-only element. It is
                                ' Nothing when the first child is itself an element.
                                Result(Symbol).Add(grandchild.Name.ToUpper, grandchild.FirstChild.Value)
                            End If
                        Catch ex As Exception
                            Logging.LogMessageToFile(ex)
                        End Try
                    Next
                Next
            Catch ex As Exception
                Logging.LogMessageToFile(ex)
            End Try
        Next

        ' Returns whatever was parsed. Quotes that failed before Result.Add are simply absent, and
        ' quotes that failed later keep the fields added before the failure.
        Return Result
    End Function
End Class

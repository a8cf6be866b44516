' Streams market data from a QuoteMedia streamer connection into an in-memory cache keyed by
' symbol and field, which callers read through GetValue and HasValue. Callers register symbols
' with Queue or SubmitRequest. A one-minute garbage-collector timer subscribes offline symbols and
' unsubscribes ones that have gone quiet. A 15-second keep-alive timer reconnects, resets or tears
' down the connection depending on its state. StartStream and StopStream run Connect and
' Disconnect on background tasks, coordinated through suppressStreaming, a stored disconnect task
' and an interlocked flag; symbol and cache keys are upper-cased and each dictionary has its own
' lock object.
Imports System.Threading
Imports QuoteMedia.Streamer.Client
Imports System.Net
Imports QuoteMedia.Streamer.Message.Control
Imports System.Collections.Concurrent
Imports Newtonsoft.Json.Linq
Imports NorriRia.Common
Imports QuoteMedia.Streamer.Client.Auth

''' <summary>
''' WithUrl must be called before StartStream, because Connect builds the stream configuration from
''' the host of RTDUrl; a Nothing URL makes the Uri constructor throw, and Connect only logs that
''' error.
''' </summary>
Public Class QuoteMediaRtdClient
    Implements IRtdClient

    ' Connection reliability constants
    Private Const ConnectAttemptIntervalSeconds As Integer = 15 ' Try to reconnect every 15 seconds

    ''' <summary>
    ''' Nothing until Connect creates it; Disconnect disposes it and sets it back to Nothing, and
    ''' the keep-alive tick treats Nothing as the signal to schedule a new connect.
    ''' </summary>
    Dim RTDClient As MarketdataStream
    ''' <summary>
    ''' Holds only PriceData, set in the constructor; the same array is passed to every Subscribe
    ''' and Unsubscribe call on the stream.
    ''' </summary>
    Dim RTDTypes() As MarketdataType
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first keep-alive tick that finds no client attempts a
    ''' connect at once instead of waiting.
    ''' </summary>
    Private _nextConnectAttempt As DateTime ' Time of the next scheduled connection attempt
    ''' <summary>
    ''' Its handler stops the timer on entry and restarts it at the end, so ticks never overlap;
    ''' methods that change subscriptions pause it and restart it only if it was running before.
    ''' </summary>
    Dim GarbageCollectorTimer As System.Timers.Timer
    Dim KeepAliveRtdTimer As System.Timers.Timer
    ''' <summary>
    ''' Set by StopStream and cleared by StartStream; Connect, Subscribe, the connect worker and the
    ''' keep-alive tick all check it, so a stop request stops new connects and subscriptions.
    ''' </summary>
    Private suppressStreaming As Boolean
    ''' <summary>
    ''' Maps each upper-cased symbol to a SymbolInfo holding its status and activity counters; the
    ''' keys are the set of symbols to keep subscribed, and RefreshSymbols re-subscribes from them.
    ''' </summary>
    Dim RTDSymbols As Dictionary(Of String, SymbolInfo)
    ''' <summary>
    ''' Guards RTDSymbols only; code that needs a consistent view copies the keys or pairs under
    ''' this lock and works on the copy outside it.
    ''' </summary>
    Dim _symbolsLock As Object
    ''' <summary>
    ''' Holds the task from the last StopStream, so StartStream's worker can wait for that
    ''' disconnect before it reconnects.
    ''' </summary>
    Private _disconnectTask As System.Threading.Tasks.Task
    ''' <summary>
    ''' Symbol to field name to last received value, with both keys upper-cased; Unsubscribe and
    ''' Clear touch only RTDSymbols, so cached values stay readable after a symbol is dropped.
    ''' </summary>
    Dim RTDCache As Dictionary(Of String, Dictionary(Of String, Object))
    Private ReadOnly _cacheLock As New Object()
    ''' <summary>
    ''' Serializes Connect and Disconnect, so the client is never created, opened, closed or
    ''' disposed by two threads at once.
    ''' </summary>
    Dim RTDConnectionLock As Object
    ''' <summary>
    ''' True while RefreshSymbols runs; Connect returns early and the garbage-collector tick skips
    ''' re-subscribing while it is set.
    ''' </summary>
    Dim IsRefreshing As Boolean
    Dim authenticationProvider As IAuthenticationProvider
    Dim RTDUrl As String
    Private _isActiveCallback As Func(Of Boolean) ' optional temporary check back to the main addin
    ''' <summary>
    ''' Set a callback to determine if QuoteMedia is the active streaming provider
    ''' </summary>
    Public Function WithIsActiveCallback(ByVal isActiveCallback As Func(Of Boolean)) As QuoteMediaRtdClient
        ' When set, StartStream refuses to start and the keep-alive tick tears everything down
        ' whenever the callback returns False; leaving it Nothing counts as always active.
        _isActiveCallback = isActiveCallback
        Return Me
    End Function

    ''' <summary>
    ''' Incremented once per keep-alive tick spent in CONNECTING. With the 15-second interval, the
    ''' test stuckCounter &gt; 10 first passes on the 11th tick, about 165 seconds into a stalled
    ''' connect.
    ''' </summary>
    Dim stuckCounter As Integer ' Number of minutes we are in stucking state without receiving updates

    ' Guards the async StartStream connect path so only one background
    ' connect can run at a time.
    Private _connectWorkerRunning As Integer

    ''' <summary>
    ''' Creates both timers but starts neither; StartStream's worker starts them after its first
    ''' Connect.
    ''' </summary>
    Public Sub New(authenticationProvider As IAuthenticationProvider)
        Me.authenticationProvider = authenticationProvider
        Me.RTDConnectionLock = New Object
        Me._symbolsLock = New Object
        Me.RTDSymbols = New Dictionary(Of String, SymbolInfo)
        Me.RTDCache = New Dictionary(Of String, Dictionary(Of String, Object))
        Me.RTDTypes = {MarketdataType.PriceData}
        ' Idle symbols are checked once a minute; the connection every ConnectAttemptIntervalSeconds.
        Me.GarbageCollectorTimer = New System.Timers.Timer(60000)
        AddHandler Me.GarbageCollectorTimer.Elapsed, AddressOf GarbageCollectorTimerElapsed
        ' 15 * 1000 = 15000 ms, matching the reconnect spacing used by _nextConnectAttempt.
        Me.KeepAliveRtdTimer = New System.Timers.Timer(ConnectAttemptIntervalSeconds * 1000)
        AddHandler Me.KeepAliveRtdTimer.Elapsed, AddressOf KeepAliveRtdTimerElapsed
    End Sub

    ''' <summary>
    ''' Is the stream updating the symbol list at the moment?
    ''' </summary>
    Public ReadOnly Property IsSymbolsRefreshing As Boolean Implements IRtdClient.IsSymbolsRefreshing
        Get
            Return Me.IsRefreshing
        End Get
    End Property

    ''' <summary>
    ''' Pauses the keep-alive timer so a tick cannot race the connect. Under the connection lock it
    ''' lazily builds the client from the URL host with 5-second timeouts. If the client is idle,
    ''' closed or failed, it attaches the four handlers and opens it with a fresh SID. It then
    ''' re-sends the symbol list through RefreshSymbols.
    ''' </summary>
    Private Sub Connect()
        Dim aliveTimerEnabled As Boolean = Me.KeepAliveRtdTimer.Enabled
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Stop()

        ' Sets process-wide ServicePointManager protocol flags before any network work; the same
        ' assignment is repeated ahead of later network calls.
        System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192
        Try
            SyncLock Me.RTDConnectionLock
                ' Checked inside the lock, so a StopStream that ran while this thread waited for
                ' the lock is still honoured.
                If Me.suppressStreaming OrElse Me.IsRefreshing Then Return
                If Me.RTDClient Is Nothing Then
                    ' Only the host goes into the auth configuration; the full URL is passed to
                    ' Open below.
                    Dim urlHost = New Uri(Me.RTDUrl).Host
                    Dim authConfig As New AuthConfig()
                    authConfig.Host(urlHost)

                    Dim Stream = New StreamConfig()
                    Stream.Auth(authConfig) _
                           .ConnectTimeoutMs(5000) _
                           .ResponseTimeoutMs(5000)
                    Me.RTDClient = StreamerAPI.Create(Stream)
                End If
                ' A client that is already CONNECTING or STREAMING is not reopened; only its
                ' symbols are refreshed.
                If Me.RTDClient.State = STATE.INIT OrElse Me.RTDClient.State = STATE.CLOSED OrElse Me.RTDClient.State = STATE.ERROR Then
                    ' Ensure TLS 1.2 is enabled
                    System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192
                    ' The SID is fetched on every open, so each reconnect uses the provider's
                    ' current SID.
                    Dim sid = Me.authenticationProvider.GetSid()
                    LogMessageToFile("Connect: using SID '***'")
                    ' Handlers are attached before Open, so callbacks raised while opening reach
                    ' this class.
                    Me.RTDClient.OnMessage = New QuoteMedia.Streamer.Client.OnMessage(AddressOf Me.RTDHandleMessage)
                    Me.RTDClient.OnError = New QuoteMedia.Streamer.Client.OnError(AddressOf Me.RTDHandleError)
                    Me.RTDClient.OnStateChange = New QuoteMedia.Streamer.Client.OnStateChange(AddressOf Me.RTDHandleStateChanged)
                    Me.RTDClient.OnCtrlMessage = New QuoteMedia.Streamer.Client.OnCtrlMessage(AddressOf Me.RTDHandleCtrlMessage)
                    Me.RTDClient.Open(Me.RTDUrl, New SidCredentials(sid))
                End If
                ' Runs while the connection lock is held; RefreshSymbols takes only _symbolsLock,
                ' so the lock order is connection lock then symbols lock.
                RefreshSymbols()
            End SyncLock
        Catch ex As Exception
            ' Failures are logged, not rethrown, so callers see no error; the keep-alive tick
            ' handles retries based on the client's state.
            LogMessageToFile(ex)
        End Try
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Start()
    End Sub

    ''' <summary>
    ''' Calls Close only when the client is not already closing, failed or closed, but always
    ''' disposes it and sets it to Nothing. The handlers below also call this when the stream
    ''' reports an error or closure.
    ''' </summary>
    Private Sub Disconnect()
        Dim aliveTimerEnabled As Boolean = Me.KeepAliveRtdTimer.Enabled
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Stop()
        Try
            SyncLock Me.RTDConnectionLock
                If Me.RTDClient IsNot Nothing Then
                    If Not Me.RTDClient.State = STATE.CLOSING AndAlso Not Me.RTDClient.State = STATE.ERROR AndAlso Not Me.RTDClient.State = STATE.CLOSED Then
                        Me.RTDClient.Close()
                    End If
                    Me.RTDClient.Dispose()
                    Me.RTDClient = Nothing
                End If

            End SyncLock
        Catch ex As Exception
            LogMessageToFile(ex)

        End Try
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Start()
    End Sub
    ''' <summary>
    ''' Copies the tracked keys, lets Clear unsubscribe and empty RTDSymbols, then subscribes the
    ''' copy again. Because RTDSymbols is empty by then, Subscribe treats every copied symbol as
    ''' new. For example, {AAPL Online, MSFT Rejected} gives the copy [AAPL, MSFT], both entries are
    ''' removed, and both are sent in one new subscribe request.
    ''' </summary>
    Public Sub RefreshSymbols() Implements IRtdClient.RefreshSymbols

        ' Ensure TLS 1.2 is enabled
        System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192

        Dim cleaningTimerEnabled As Boolean = Me.GarbageCollectorTimer.Enabled
        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Stop()
        Try
            ' Set before any work so Connect and the garbage-collector tick can see a refresh in
            ' progress; every exit path below resets it.
            Me.IsRefreshing = True
            If Me.RTDClient Is Nothing Then
                Me.IsRefreshing = False
                Return
            End If

            ' Get the current RTD Symbols before refreshing connection
            Dim symbolsList As String()
            SyncLock Me._symbolsLock
                symbolsList = Me.RTDSymbols.Keys.ToArray()
            End SyncLock


            ' "Un-subscribe to all symbols" before refreshing connection
            Me.Clear()
            ' Re-subscribe to stored symbols
            Me.Subscribe(symbolsList)
            Me.IsRefreshing = False
        Catch ex As Exception
            LogMessageToFile(ex)
            Me.IsRefreshing = False
        End Try


        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Start()
    End Sub

    ''' <summary>
    ''' Returns at once unless the client is STREAMING. Otherwise it keeps only symbols that are
    ''' untracked or Offline and sends them in one request. It then marks subscribed symbols Online,
    ''' rejected ones Rejected and invalid ones Invalid, adding entries for symbols not yet tracked.
    ''' A non-200 response is thrown into the Catch, logged, and leaves statuses unchanged.
    ''' </summary>
    Public Sub Subscribe(ByVal ParamArray symbols() As String) Implements IRtdClient.Subscribe
        ' Ensure TLS 1.2 is enabled
        System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192

        If Me.suppressStreaming Then Return
        If Me.RTDClient Is Nothing OrElse Not Me.RTDClient.State = STATE.STREAMING Then Return
        Dim cleaningTimerEnabled As Boolean = Me.GarbageCollectorTimer.Enabled
        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Stop()
        Dim aliveTimerEnabled As Boolean = Me.KeepAliveRtdTimer.Enabled
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Stop()
        Try
            If Me.RTDClient Is Nothing Then Return
            Dim newSymbols As List(Of String) = New List(Of String)
            SyncLock Me._symbolsLock
                For Each symbol In symbols
                    ' Only RTDSymbols is checked for duplicates, not newSymbols, so passing "aapl"
                    ' and "AAPL" together sends "AAPL" twice.
                    Dim Symbol_Temp As String = symbol.ToUpper()
                    Dim existingSymbol As SymbolInfo = Nothing
                    ' Symbols already Requested, Online, Rejected or Invalid are skipped, so
                    ' rejected symbols are not retried until they are removed from RTDSymbols.
                    If Not Me.RTDSymbols.TryGetValue(Symbol_Temp, existingSymbol) OrElse existingSymbol.Status = SymbolStatus.Offline Then
                        newSymbols.Add(Symbol_Temp)
                    End If
                Next
            End SyncLock
            If newSymbols.Any() Then
                ' A blocking call to the stream, made outside _symbolsLock so readers of
                ' RTDSymbols are not held up during the round trip.
                Dim response As SubscribeResponse = Me.RTDClient.Subscribe(newSymbols.ToArray(), Me.RTDTypes)

                ' The response's Reason becomes the exception message, which the Catch below
                ' writes to the log.
                If Not response.Code = 200 Then
                    Throw New Exception(response.Reason)
                End If
                For Each subscribed In response.Subscribed
                    ' SetSymbolStatus upper-cases the returned symbol, so it matches the keys
                    ' stored by Queue.
                    SetSymbolStatus(subscribed.Symbol, SymbolStatus.Online)
                Next

                If response.RejectedSymbols IsNot Nothing AndAlso response.RejectedSymbols.Any() Then
                    LogMessageToFile("QM stream REJECTED (entitlement): " & String.Join(",", response.RejectedSymbols))
                End If
                If response.InvalidSymbols IsNot Nothing AndAlso response.InvalidSymbols.Any() Then
                    LogMessageToFile("QM stream INVALID (symbology): " & String.Join(",", response.InvalidSymbols))
                End If

                If response.RejectedSymbols IsNot Nothing Then
                    For Each rejectedSymbol As String In response.RejectedSymbols
                        SetSymbolStatus(rejectedSymbol, SymbolStatus.Rejected)
                    Next
                End If
                If response.InvalidSymbols IsNot Nothing Then
                    For Each invalidSymbol As String In response.InvalidSymbols
                        SetSymbolStatus(invalidSymbol, SymbolStatus.Invalid)
                    Next
                End If
            End If
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Start()
        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Start()
    End Sub

    Private Function IsValidSymbol(ByVal symbol As String) As Boolean
        ' Trim whitespace
        symbol = symbol.Trim()

        ' Check for option symbol format using @ convention: @ROOT + YYMMDD + C/P + 8-digit strike
        If symbol.StartsWith("@") AndAlso symbol.Length = 22 Then
            ' Trimming removes the root's padding, so "AAPL  " is checked as "AAPL".
            Dim underlyingSymbol As String = symbol.Substring(1, 6).Trim()
            Dim expirationDate As String = symbol.Substring(7, 6)
            Dim callPut As String = symbol.Substring(13, 1)
            Dim strikePrice As String = symbol.Substring(14, 8)

            If Not underlyingSymbol.All(Function(c) Char.IsLetterOrDigit(c)) Then
                Return False
            End If

            If Not expirationDate.All(Function(c) Char.IsDigit(c)) Then
                Return False
            End If

            If callPut <> "C" AndAlso callPut <> "P" Then
                Return False
            End If

            If Not strikePrice.All(Function(c) Char.IsDigit(c)) Then
                Return False
            End If

            Return True

        ElseIf symbol.Length > 6 Then
            Return False
        End If
        ' Allow only letters or digits
        Return symbol.All(Function(c) Char.IsLetterOrDigit(c))
    End Function

    ''' <summary>
    ''' Add symbols to the queue. This will refresh them at the next interval
    ''' </summary>
    ''' <param name="symbols"></param>
    Public Sub Queue(ByVal ParamArray symbols As String()) Implements IRtdClient.Queue
        ' Adds a fresh SymbolInfo only for unknown keys and leaves existing entries as they are;
        ' no subscribe request is sent here, because the garbage-collector tick subscribes tracked
        ' symbols whose status is Offline.
        SyncLock Me._symbolsLock
            For Each symbol In symbols
                Dim Symbol_Temp As String = symbol.ToUpper
                If Not Me.RTDSymbols.ContainsKey(Symbol_Temp) Then
                    Me.RTDSymbols.Add(Symbol_Temp, New SymbolInfo)
                End If
            Next
        End SyncLock
    End Sub


    ''' <summary>
    ''' Is the symbol in the list of symbols tracked by the stream?
    ''' </summary>
    Public Function IsQueueed(symbol As String) As Boolean Implements IRtdClient.IsQueueed
        ' Upper-cased outside the lock; a Nothing symbol throws before the lock is taken.
        Dim Symbol_Temp As String = symbol.ToUpper
        SyncLock Me._symbolsLock
            Return Me.RTDSymbols.ContainsKey(Symbol_Temp)
        End SyncLock
    End Function

    ''' <summary>
    ''' Submit a user request. This ensures that a request will always be stremed and will reset all garbage collector levels
    ''' </summary>
    ''' <param name="symbol">The symbol to request to stream</param>
    Public Sub SubmitRequest(ByVal symbol As String) Implements IRtdClient.SubmitRequest
        ' The lookup runs under the lock, but SubmitUpdate is called after the lock is released,
        ' on the shared SymbolInfo instance.
        Dim Symbol_Temp As String = symbol.ToUpper()
        Dim existingSymbol As SymbolInfo = Nothing
        SyncLock Me._symbolsLock
            Me.RTDSymbols.TryGetValue(Symbol_Temp, existingSymbol)
        End SyncLock
        ' Queue upper-cases again, so passing the raw symbol yields the same key.
        If existingSymbol IsNot Nothing Then
            existingSymbol.SubmitUpdate()
        Else
            ' Queue the Symbol so that it is subscribed at the next interval
            Me.Queue(symbol)
        End If
    End Sub

    ''' <summary>
    ''' Sends the unsubscribe to the stream first and removes the tracked entries after it. If the
    ''' stream call throws, the entries stay and a later garbage-collector tick can try again. With
    ''' no client, the ?. skips the call and the symbols are only removed. Symbols go to the stream
    ''' in the caller's casing.
    ''' </summary>
    Public Sub Unsubscribe(ByVal ParamArray symbols() As String) Implements IRtdClient.Unsubscribe
        Dim cleaningTimerEnabled As Boolean = Me.GarbageCollectorTimer.Enabled
        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Stop()

        Try
            Me.RTDClient?.Unsubscribe(symbols, Me.RTDTypes)

            SyncLock Me._symbolsLock
                For Each symbol In symbols
                    Me.RTDSymbols.Remove(symbol.ToUpper)
                Next
            End SyncLock
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try

        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Start()
    End Sub

    ''' <summary>
    ''' Copies the keys, unsubscribes them all in one call, then empties RTDSymbols; with nothing
    ''' tracked it returns before contacting the stream.
    ''' </summary>
    Public Sub Clear() Implements IRtdClient.Clear
        Dim cleaningTimerEnabled As Boolean = Me.GarbageCollectorTimer.Enabled
        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Stop()

        Try
            Dim symbolsList As String()
            SyncLock Me._symbolsLock
                symbolsList = Me.RTDSymbols.Keys.ToArray()
            End SyncLock

            If Not symbolsList.Any() Then Return
            Me.RTDClient?.Unsubscribe(symbolsList, Me.RTDTypes)
            SyncLock Me._symbolsLock
                Me.RTDSymbols.Clear()
            End SyncLock
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try

        If cleaningTimerEnabled Then Me.GarbageCollectorTimer.Start()
    End Sub

    ''' <summary>
    ''' Reads through RTDCacheGet, which turns string values into typed values, then divides any
    ''' numeric value of a field whose name contains "percent" by 100 (2.5 becomes 0.025) and
    ''' converts it to T. A missing value passed to Convert.ChangeType for a value-type T throws;
    ''' the Catch logs it and returns Nothing, which is 0 for numeric T.
    ''' </summary>
    Public Function GetValue(Of T)(ByVal symbol As String, ByVal field As String) As T Implements IRtdClient.GetValue
        Try
            Dim value As Object

            value = RTDCacheGet(symbol, field)

            'workaround to match IBKR
            If field.ToLower.Contains("percent") Then
                If IsNumeric(value) Then
                    ' Late-bound division on an Object, so numeric strings accepted by IsNumeric
                    ' are divided as well.
                    value = value / 100
                End If

            End If
            Return Convert.ChangeType(value, GetType(T))
        Catch ex As Exception
            LogMessageToFile(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Does the Symbol contain a value for that field?
    ''' </summary>
    Public Function HasValue(ByVal symbol As String, ByVal field As String) As Boolean Implements IRtdClient.HasValue
        ' True only when the symbol, the field and a non-Nothing value all exist; no conversion is
        ' attempted, so a value GetValue cannot convert still counts.
        Dim Symbol_Temp As String = symbol.ToUpper()
        Dim Field_Temp As String = field.ToUpper()
        SyncLock Me._cacheLock
            Return Me.RTDCache.ContainsKey(Symbol_Temp) AndAlso Me.RTDCache(Symbol_Temp).ContainsKey(Field_Temp) AndAlso Me.RTDCache(Symbol_Temp)(Field_Temp) IsNot Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' Is the stream updating successulfy data?
    ''' </summary>
    Public Function IsConnected() As Boolean Implements IRtdClient.IsConnected
        ' Only STREAMING counts as connected; a client that is CONNECTING or reopening reports
        ' False.
        If Not Me.RTDClient Is Nothing Then
            Return (Me.RTDClient.State = STATE.STREAMING)
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Get the symbol's status
    ''' </summary>
    ''' <param name="symbol">The symbol to seek on the QuoteMedia class</param>
    ''' <returns>One out of Offline, Requested, Online or Rejected</returns>
    Public Function GetSymbolStatus(ByVal symbol As String) As SymbolStatus Implements IRtdClient.GetSymbolStatus
        ' Untracked symbols report Offline, the same as tracked Offline ones; the status itself is
        ' read after the lock is released.
        Dim Symbol_Temp As String = symbol.ToUpper()
        Dim info As SymbolInfo = Nothing
        SyncLock Me._symbolsLock
            If Not Me.RTDSymbols.TryGetValue(Symbol_Temp, info) Then
                Return SymbolStatus.Offline
            End If
        End SyncLock
        Return info.Status
    End Function

    ''' <summary>
    ''' Starts the feed
    ''' </summary>

    Public Sub StartStream() Implements IRtdClient.StartStream
        ' Skip if QuoteMedia is not the active streaming provider
        If _isActiveCallback IsNot Nothing AndAlso Not _isActiveCallback.Invoke() Then
            LogMessageToFile("StartStream: QuoteMedia is not active, not starting RTD client")
            Return
        End If

        ' Cleared before the duplicate guard, so even a call that loses the CompareExchange
        ' cancels a pending stop; the running worker re-checks this flag before and after Connect.
        Me.suppressStreaming = False

        ' Guard against concurrent background connects.
        ' Only one async connect is allowed to run at a time.
        If System.Threading.Interlocked.CompareExchange(_connectWorkerRunning, 1, 0) <> 0 Then
            ' The worker already running will connect, so this duplicate call has nothing more to
            ' do.
            LogMessageToFile("StartStream: background connect already in progress, skipping duplicate")
            Return
        End If

        ' Offload the synchronous connection to a background task to avoid blocking the UI/main thread
        System.Threading.Tasks.Task.Run(Sub()
                                            Try
                                                ' Copied to a local because StopStream may replace
                                                ' the field meanwhile. After at most 5 seconds the
                                                ' worker goes on regardless; Connect then blocks on
                                                ' RTDConnectionLock until any running Disconnect
                                                ' finishes.
                                                Dim disconnectTask As System.Threading.Tasks.Task = Me._disconnectTask
                                                If disconnectTask IsNot Nothing Then
                                                    Try
                                                        ' Wait up to 5 seconds for the background disconnect attempt to finish
                                                        disconnectTask.Wait(5000)
                                                    Catch
                                                        ' Ignore timeouts or cancellation; proceed with reconnect attempt regardless
                                                    End Try
                                                End If

                                                ' If streaming was stopped while we were waiting for the disconnect task, abort
                                                If Me.suppressStreaming Then
                                                    Exit Sub
                                                End If

                                                ' Connect logs its own failures, so the timers below
                                                ' start even when no connection was made, and the
                                                ' keep-alive tick retries.
                                                Me.Connect()

                                                ' Start timers if we weren't asked to stop
                                                If Not Me.suppressStreaming Then
                                                    ' The only place the timers are started after a
                                                    ' stop; a keep-alive reconnect comes back here
                                                    ' through StartStream.
                                                    Me.KeepAliveRtdTimer.Start()
                                                    Me.GarbageCollectorTimer.Start()
                                                End If

                                            Catch ex As Exception
                                                LogMessageToFile(ex)
                                            Finally
                                                ' Runs on every exit, including the early Exit Sub
                                                ' and exceptions, so a later StartStream is never
                                                ' locked out.
                                                System.Threading.Interlocked.Exchange(_connectWorkerRunning, 0)
                                            End Try
                                        End Sub)
    End Sub

    ''' <summary>
    ''' The flag is set first so an in-flight connect worker, Connect or Subscribe sees the stop.
    ''' The timers stop synchronously, the disconnect runs in the background, and the stored task
    ''' lets StartStream wait for it.
    ''' </summary>
    Public Sub StopStream() Implements IRtdClient.StopStream
        Me.suppressStreaming = True
        Me.KeepAliveRtdTimer.Stop()
        Me.GarbageCollectorTimer.Stop()

        ' Offload the synchronous disconnect to a background task to avoid blocking the UI thread
        ' Keep a reference to the task so StartStream can wait on it before attempting to reconnect
        Me._disconnectTask = System.Threading.Tasks.Task.Run(Sub()
                                                                 Try
                                                                     Me.Disconnect()
                                                                 Catch ex As Exception
                                                                     LogMessageToFile(ex)
                                                                 End Try
                                                             End Sub)
    End Sub

    ''' <summary>
    ''' Errors whose message contains "Reason 452" are not logged. A StreamException disposes the
    ''' client, and the keep-alive tick reconnects when it next finds RTDClient is Nothing.
    ''' </summary>
    Private Sub RTDHandleError(ByVal ex As Exception)
        Dim aliveTimerEnabled As Boolean = Me.KeepAliveRtdTimer.Enabled
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Stop()
        System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192
        Try
            If Not ex.Message.Contains("Reason 452") Then
                LogMessageToFile(ex)
            End If

            If TypeOf ex Is StreamException Then
                Me.Disconnect()
            End If

        Catch ex2 As Exception
            LogMessageToFile(ex2)
        Finally
            If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Start()
        End Try

    End Sub


    ''' <summary>
    ''' On CLOSED, Disconnect skips Close for the closed client and only disposes and clears it,
    ''' which leads the keep-alive tick to schedule a reconnect.
    ''' </summary>
    Private Sub RTDHandleStateChanged(ByVal oldValue As STATE, ByVal newValue As STATE)
        Dim aliveTimerEnabled As Boolean = Me.KeepAliveRtdTimer.Enabled
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Stop()
        Try

            If newValue = STATE.CLOSED Then
                'the websocket connection to the RTD server has been closed, disconnect the RTDClient if it hasn't been done so previously
                Me.Disconnect()
            End If

        Catch ex As Exception
            LogMessageToFile(ex)

        End Try
        If aliveTimerEnabled Then Me.KeepAliveRtdTimer.Start()
    End Sub

    ''' <summary>
    ''' Stamps publicvars.qmTimeOfLastMessage for every message. It then copies each public property
    ''' of the message into the cache under the message's symbol, using the property name as the
    ''' field, and logs failures per property so one failing getter does not drop the rest.
    ''' </summary>
    Private Sub RTDHandleMessage(ByVal msg As QuoteMedia.Streamer.Message.Marketdata.MarketdataMessage)
        publicvars.qmTimeOfLastMessage = DateTime.Now

        Try
            ' Typed as Object so map.Symbol is resolved by late binding against whichever message
            ' subtype arrives.
            Dim map As Object = msg
            Dim newMessage As New Dictionary(Of String, Object)()

            ' Add all properties of the message to cache one-by-one
            For Each propertyInfo In map.GetType().GetProperties()
                Try
                    Dim k As String = propertyInfo.Name
                    Dim v As Object = propertyInfo.GetValue(map, Nothing)
                    ' A property such as Last is stored under "LAST", which GetValue(Of
                    ' Double)("aapl", "last") reads back because both keys are upper-cased.
                    AddToCache(map.Symbol, k, v)

                    If Not newMessage.ContainsKey(k) Then
                        newMessage.Add(k, v)
                    End If
                Catch ex As Exception
                    LogMessageToFile(ex)
                End Try
            Next

            ' Accumulate OHLC barsize data when price data is present
            Dim priceData = TryCast(msg, QuoteMedia.Streamer.Message.Marketdata.PriceData)
            ' Only price messages with a non-Nothing Last are passed to the bar store; other
            ' message types only update the cache.
            If priceData IsNot Nothing AndAlso priceData.Last IsNot Nothing Then
                RtiBarStore.OnPriceData(
                    map.Symbol,
                    priceData.Timestamp,
                    priceData.LastTradeTime,
                    priceData.Last,
                    priceData.LastTradeSize,
                    priceData.AccumulatedVolume,
                    priceData.Vwap)
            End If
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Registered as the control-message handler in Connect; control messages cause no action here.
    ''' </summary>
    Private Sub RTDHandleCtrlMessage(ByVal message As CtrlMessage)
    End Sub

    ''' <summary>
    ''' Creates the inner dictionary on a symbol's first field, and each new value overwrites the
    ''' previous one; a Nothing symbol fails on ToUpper and is only logged.
    ''' </summary>
    Private Sub AddToCache(ByVal Symbol As String, ByVal Metric As String, ByVal Value As Object)
        Try
            Symbol = Symbol.ToUpper()
            Metric = Metric.ToUpper()
            SyncLock Me._cacheLock
                If Not Me.RTDCache.ContainsKey(Symbol) OrElse Me.RTDCache(Symbol) Is Nothing Then
                    'Add a new cache dictionary for the symbol
                    Me.RTDCache(Symbol) = New Dictionary(Of String, Object)
                End If
                Me.RTDCache(Symbol)(Metric) = Value
            End SyncLock
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Works on a copy of RTDSymbols. When at least one symbol had updates since the last check,
    ''' active symbols have their level cleared, quiet ones have it raised, and those already above
    ''' 3 are unsubscribed. When no symbol had any update, no level changes, so a wholly silent feed
    ''' does not evict every symbol.
    ''' </summary>
    Private Sub GarbageCollectorTimerElapsed(ByVal source As System.Object, ByVal e As System.Timers.ElapsedEventArgs)
        GarbageCollectorTimer.Stop()

        Try
            Dim rtdCopy As KeyValuePair(Of String, SymbolInfo)()

            ' take a copy of the dictionary so we can enumerate off it without locking the object in the gc level management
            SyncLock Me._symbolsLock
                rtdCopy = Me.RTDSymbols.ToArray()
            End SyncLock

            If rtdCopy.Any() Then
                Dim maxEventCount As Integer = rtdCopy.Max(Function(x) x.Value.UpdatesSinceLastCheck)
                If maxEventCount > 0 Then
                    Dim symbolsToRemove As List(Of String) = New List(Of String)
                    For Each kvp In rtdCopy
                        If kvp.Value.UpdatesSinceLastCheck > 0 Then
                            kvp.Value.ClearGarbageLevel()
                        Else
                            If kvp.Value.GarbageCollectorLevel > 3 Then
                                symbolsToRemove.Add(kvp.Key)
                            Else
                                kvp.Value.IncreaseGerbageLevel()
                            End If
                        End If
                    Next
                    If symbolsToRemove.Any Then
                        Me.Unsubscribe(symbolsToRemove.ToArray)
                    End If
                End If

                ' Now Check for offline symbols of the remaning symbols that need updating
                Dim offlineSymbols = rtdCopy.Where(Function(x) x.Value.Status = SymbolStatus.Offline AndAlso Me.IsQueueed(x.Key)).Select(Function(x) x.Key).ToArray()
                If Not Me.IsRefreshing AndAlso offlineSymbols.Any() Then
                    Me.Subscribe(offlineSymbols)
                End If
            End If
        Catch ex As Exception
            LogMessageToFile(ex, "Exception in the QuoteMedia garbage collector")
        End Try

        ' Restart the timer
        GarbageCollectorTimer.Start()
    End Sub

    ''' <summary>
    ''' Acts on the connection state. STREAMING resets the stall counter. No client schedules a
    ''' connect at most once per interval, and only with a non-empty SID. ERROR disposes the client
    ''' so a later tick reconnects. A connect stuck past 10 ticks is torn down. Other states, such
    ''' as CLOSING, are left alone.
    ''' </summary>
    Private Sub KeepAliveRtdTimerElapsed(ByVal source As System.Object, ByVal e As System.Timers.ElapsedEventArgs)
        KeepAliveRtdTimer.Stop()
        Try
            ' If QuoteMedia is no longer the active provider, stop the timer completely
            If _isActiveCallback IsNot Nothing AndAlso Not _isActiveCallback.Invoke() Then
                LogMessageToFile("RTD KeepAlive: QuoteMedia is not active, stopping timer completely")
                KeepAliveRtdTimer.Stop()
                GarbageCollectorTimer.Stop()
                If RTDClient IsNot Nothing Then Disconnect()
                Return
            End If
            ' Ensure TLS 1.2 is enabled
            System.Net.ServicePointManager.SecurityProtocol = 3072 Or 768 Or 192
            If Not Me.suppressStreaming Then
                If Me.RTDClient IsNot Nothing AndAlso Me.RTDClient.State = STATE.STREAMING Then
                    stuckCounter = 0
                ElseIf Me.RTDClient Is Nothing Then
                    stuckCounter = 0
                    ' A negative result means the current time is still before the scheduled
                    ' attempt.
                    If Date.Compare(Date.Now, _nextConnectAttempt) < 0 Then
                        ' We are in a waiting time in between connection retries
                    Else
                        'set an interval for checking if the sid is valid, and a functionality to handle applying the SID and the symbols list
                        _nextConnectAttempt = Date.Now.AddSeconds(ConnectAttemptIntervalSeconds)
                        Try
                            ' Only checks that a SID is available; Connect fetches its own SID
                            ' again when it opens the client.
                            Dim freshSid = authenticationProvider.GetSid()

                            ' Only proceed with connection if we have a valid SID
                            If Not String.IsNullOrEmpty(freshSid) Then
                                ' Blocks the timer thread for one second; the timer is stopped
                                ' here, so no tick overlaps it.
                                Thread.Sleep(1000)
                                ' StartStream re-checks the active callback, drops duplicate
                                ' connects and restarts both timers once its worker has connected.
                                StartStream()
                            Else
                                LogMessageToFile("RTD KeepAlive: No valid SID available, skipping connection attempt")
                            End If
                        Catch ex As Exception
                            LogMessageToFile($"RTD KeepAlive: Authentication check failed - {ex.Message}")
                        End Try
                    End If
                ElseIf Me.RTDClient.State = STATE.ERROR Then
                    ' Leaves RTDClient as Nothing, so a later tick takes the branch above and
                    ' reconnects once the interval allows.
                    Me.Disconnect()
                    'Then Restart the connection
                ElseIf Me.RTDClient.State = STATE.CONNECTING Then
                    stuckCounter += 1
                    If stuckCounter > 10 Then
                        Me.Disconnect()
                    End If
                End If
            End If
        Catch ex As Exception
            LogMessageToFile(ex, "Exception in the QuoteMedia RTD keep alive service")
        End Try
        ' Restart the timer - but only if QuoteMedia is still the active provider
        If _isActiveCallback Is Nothing OrElse _isActiveCallback.Invoke() Then
            ' When the provider is inactive the timer stays stopped, and a later StartStream
            ' restarts it.
            KeepAliveRtdTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Adds an entry when the symbol is not tracked, so a status reported for a symbol that was
    ''' removed meanwhile puts it back into RTDSymbols.
    ''' </summary>
    Private Sub SetSymbolStatus(ByVal symbol As String, ByVal status As SymbolStatus)
        Dim Symbol_Temp As String = symbol.ToUpper()
        SyncLock Me._symbolsLock
            Dim symbols As SymbolInfo = Nothing
            If Me.RTDSymbols.TryGetValue(Symbol_Temp, symbols) Then
                symbols.Status = status
            Else
                Me.RTDSymbols.Add(Symbol_Temp, New SymbolInfo(status))
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Returns Nothing when the symbol, its dictionary or the field is missing, or when anything
    ''' throws. String values go through ConvertToAppropriateType, and other values are returned as
    ''' stored.
    ''' </summary>
    Private Function RTDCacheGet(ByVal Symbol As String, ByVal Metric As String) As Object
        Try
            Symbol = Symbol.ToUpper()
            Metric = Metric.ToUpper()
            SyncLock Me._cacheLock
                If Me.RTDCache IsNot Nothing AndAlso Me.RTDCache.ContainsKey(Symbol) AndAlso Me.RTDCache(Symbol) IsNot Nothing Then
                    If Me.RTDCache(Symbol).ContainsKey(Metric) Then
                        Dim value = Me.RTDCache(Symbol)(Metric)

                        'convert price/volume value to numbers
                        If TypeOf value Is String Then
                            Return ConvertToAppropriateType(CType(Me.RTDCache(Symbol)(Metric), String))
                        Else
                            Return value
                        End If
                    End If
                End If
            End SyncLock
        Catch ex As Exception
            LogMessageToFile(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' True when any tracked symbol is Requested or Offline, that is, still waiting to be streamed.
    ''' </summary>
    Private Function ContainsSymbolsToUpdate() As Boolean
        SyncLock Me._symbolsLock
            If Me.RTDSymbols IsNot Nothing Then
                Return Me.RTDSymbols.Any(Function(x) x.Value.Status = SymbolStatus.Requested OrElse x.Value.Status = SymbolStatus.Offline)
            Else
                Return False
            End If
        End SyncLock
    End Function

    ''' <summary>
    ''' The URL is read only when Connect creates a client, so a new URL takes effect after the
    ''' current client is disconnected.
    ''' </summary>
    Public Function WithUrl(url As String) As IRtdClient Implements IRtdClient.WithUrl
        Me.RTDUrl = url
        Return Me
    End Function

End Class

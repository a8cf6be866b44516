Imports System.Linq
Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports NorriRia.Common
Imports Newtonsoft.Json

Module GroupCalls

    ''' <summary>
    ''' Adding outside ApiCallWaitlistAdd and _GroupCallLock bypasses _waitSet de-duplication.
    ''' </summary>
    Public APICallWaitList As New List(Of String)
    ' De-dup index for APICallWaitList. Without this, a dozen UDFs all asking for the
    ' same relative path while the sheet builds ends up re-fetching the same URL on every
    ' group call cycle. Key: apiUrl (same form we put in the list).
    Dim _waitSet As New HashSet(Of String)(StringComparer.Ordinal)
    ''' <summary>
    ''' Guards APICallWaitList and _waitSet together so the two stay in step.
    ''' </summary>
    Private _GroupCallLock As Object = New Object()

    ' Per-URL consecutive failure counter for the async pipeline. Without this, a URL that
    ' always fails (e.g. /option/<expired date>, or a region-mismatched equity) sits in
    ' mycache forever as 'Refreshing' because nothing evicts it -- each Excel recalc then
    ' re-enqueues it, resulting in infinite 'Refreshing' stalls. After AsyncMaxFetchAttempts
    ' consecutive failures, we bind 'NA' to the URL so the cell finishes with a definite
    ' result. Counter resets on any successful fetch.
    Private ReadOnly _failCounts As New ConcurrentDictionary(Of String, Integer)

    ' Memoizes control-plane fetches so hot per-recalc paths do not hit the network on
    ' every UDF invocation. If the endpoint fails, we back off so we don't hammer the
    ' control plane when it's already struggling. Key is the full URL as passed in.
    Private ReadOnly _controlPlaneMemo As New ConcurrentDictionary(Of String, Tuple(Of DateTime, String))
    Private Const ControlPlaneFailureMemoSeconds As Integer = 60

    ' Routes that the batched GroupCall2 endpoint does not handle; these are fetched individually.
    Private ReadOnly NotBatchable As New Regex("/StockReturn/.+/annualized(_total|_price)?$", RegexOptions.IgnoreCase Or RegexOptions.Compiled)

    Public Function FetchControlPlane(fullUrl As String) As String
        ' Uses the retrying helper.
        Return WebRequestHelper.GetShortString($"{fullUrl}?u={publicvars.NorriRiaEncryptedUsername}")
    End Function

    ''' <summary>
    ''' Write-safe variant of FetchControlPlane (no automatic retry). Use when the request
    ''' mutates server state -- e.g. Login/Logout/switch user -- where retrying a non-
    ''' idempotent POST is much worse than a single failed attempt the user can manually retry.
    ''' </summary>
    Public Function FetchControlPlaneWrite(fullUrl As String) As String
        Return WebRequestHelper.GetShortStringNoRetry($"{fullUrl}?u={publicvars.NorriRiaEncryptedUsername}")
    End Function

    ''' <summary>
    ''' Control-plane fetch with TTL memoization. On failure the function serves the stale
    ''' memoized value if one exists, or throws after marking the URL as failed for
    ''' ControlPlaneFailureMemoSeconds so each Excel recalc does not act as a backoff-free retry.
    ''' </summary>
    Public Function FetchControlPlaneMemo(fullUrl As String, ttlSeconds As Integer) As String
        Dim entry As Tuple(Of DateTime, String) = Nothing
        ' A zero or negative ttlSeconds never makes a future expiry, so every call fetches. Two
        ' callers missing at the same moment both fetch, and the last write wins.
        If _controlPlaneMemo.TryGetValue(fullUrl, entry) AndAlso Date.Compare(entry.Item1, DateTime.UtcNow) > 0 Then
            ' Memo hit. A negative entry stays memoized for ControlPlaneFailureMemoSeconds
            ' as its own backoff.
            If entry.Item2 Is Nothing Then
                Throw New System.Net.WebException("Control-plane endpoint unreachable (recent failure memoized): " & fullUrl)
            End If
            Return entry.Item2
        End If
        Try
            Dim fresh As String = FetchControlPlane(fullUrl)
            _controlPlaneMemo(fullUrl) = Tuple.Create(DateTime.UtcNow.AddSeconds(ttlSeconds), fresh)
            Return fresh
        Catch ex As Exception
            ' entry still holds the expired tuple read above, which is why a stale value can be
            ' served. Its expiry is renewed for ControlPlaneFailureMemoSeconds, so the next calls
            ' serve it without going back to the network at once.
            If entry IsNot Nothing AndAlso entry.Item2 IsNot Nothing Then
                ' Serve the stale value.
                _controlPlaneMemo(fullUrl) = Tuple.Create(DateTime.UtcNow.AddSeconds(ControlPlaneFailureMemoSeconds), entry.Item2)
                Return entry.Item2
            End If
            ' Nothing in Item2 marks a negative entry; the memo-hit branch throws on it until it
            ' expires.
            _controlPlaneMemo(fullUrl) = Tuple.Create(DateTime.UtcNow.AddSeconds(ControlPlaneFailureMemoSeconds), CType(Nothing, String))
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Drop all cached control-plane responses. Call this on user switch / logout /
    ''' any event where a previously-cached value may be stale or cross-user unsafe.
    ''' </summary>
    Public Sub ClearControlPlaneMemo()
        _controlPlaneMemo.Clear()
    End Sub
    Public Sub ApiCallWaitlistAdd(url As String)

        Try
            SyncLock _GroupCallLock
                ' GetApiUrl runs inside the try, so a Nothing url is dropped silently.
                Dim apiUrl = GetApiUrl(url)
                If _waitSet.Add(apiUrl) Then
                    APICallWaitList.Add(apiUrl)
                End If
            End SyncLock
        Catch ex As Exception
            ' Suppress interference with user experience
        End Try
    End Sub

    ''' <summary>
    ''' Returns the current depth of the pending-fetch wait list under the lock.
    ''' Exposed so the BackgroundFetchWorker can decide whether to sleep or signal.
    ''' </summary>
    Public Function ApiCallWaitlistCount() As Integer
        SyncLock _GroupCallLock
            Return APICallWaitList.Count
        End SyncLock
    End Function

    ''' <summary>
    ''' Atomically snapshot + clear the wait list, then filter the snapshot to non-empty
    ''' apiUrls.
    ''' </summary>
    Private Function TakeWaitListSnapshot() As List(Of String)
        SyncLock _GroupCallLock
            Dim snapshot = APICallWaitList.Where(Function(x) Not String.IsNullOrEmpty(x)).ToList()
            ''' Clear immediately
            APICallWaitList = New List(Of String)
            _waitSet.Clear()
            Return snapshot
        End SyncLock
    End Function

    ''' <summary>
    ''' Fire-and-forget enqueue for async UDF handlers. Queues relative path, signals
    ''' background fetch worker. Returns "Refreshing" status immediately.
    ''' Returns Nothing (instead of "Refreshing") if the background pipeline is hard-off
    ''' (publicvars.AsyncUdfFetchEnabled = False) OR the worker has already started
    ''' and STOPPED -- in either case the caller falls through to its synchronous fetch.
    ''' </summary>
    Public Function TryEnqueueAsync(myurl As String, cacheKey As String) As String
        ''' When a user-triggered Refresh All is in flight, the group-call path is about
        ''' to drain the wait list anyway. Queue the URL via ApiCallWaitlistAdd (so it gets
        ''' batched) and return "Refreshing" so Excel shows the placeholder instead of firing
        ''' a synchronous per-URL HTTP call.
        If publicvars.RefreshingData Then
            ' This check comes before AsyncUdfFetchEnabled, so during a refresh the URL is queued
            ' even when the async pipeline is off.
            ApiCallWaitlistAdd(myurl)
            Return "Refreshing"
        End If
        If Not publicvars.AsyncUdfFetchEnabled Then Return Nothing
        ' Once we've started the worker and it has permanently stopped, there is no one
        ' draining the wait list. Fall back to the inline sync fetch instead of hanging
        ''' on 'Refreshing' forever. Before the worker is ever started we still enqueue;
        ''' the worker auto-starts on the first Signal().
        If BackgroundFetchWorker.HasStarted AndAlso Not BackgroundFetchWorker.IsRunning Then Return Nothing
        ApiCallWaitlistAdd(myurl)
        ' Signal comes after the add so the worker finds the URL when it wakes.
        BackgroundFetchWorker.Signal()
        Return "Refreshing"
    End Function

    ''' <summary>
    ''' Preserved for call-site compatibility.
    ''' </summary>
    Public Sub ClearAsyncAttempts(cacheKey As String)
    End Sub

    ''' <summary>
    ''' Fetch a single relative URL and Add it to mycache. Updates _failCounts; after
    ''' AsyncMaxFetchAttempts consecutive failures, writes 'NA' to mycache so the cell
    ''' terminates with a definite placeholder instead of sticking on 'Refreshing'.
    ''' Success clears the fail counter so a transient blip doesn't end up capped.
    ''' </summary>
    Private Sub FetchOneToCache(relative As String)
        Try
            Dim raw = WebRequestHelper.GetShortStringWithTimeout($"{publicvars.mainurlforapisetting}{relative}?u={publicvars.NorriRiaEncryptedUsername}", publicvars.AsyncBackgroundFetchTimeoutMs)
            ' A Nothing reply counts as a failure, the same as an exception.
            If raw IsNot Nothing Then
                publicvars.mycache.Add(relative, raw, True)
                Dim _tmp As Integer
                _failCounts.TryRemove(relative, _tmp)
            Else
                RecordFetchFailure(relative)
            End If
        Catch ex As Exception
            RecordFetchFailure(relative)
        End Try
    End Sub

    Private Sub RecordFetchFailure(relative As String)
        ' AddOrUpdate is atomic across the parallel fallback fetches. With AsyncMaxFetchAttempts =
        ' 3, the third consecutive failure writes 'NA'.
        Dim attempts = _failCounts.AddOrUpdate(relative, 1, Function(k, v) v + 1)
        If attempts < publicvars.AsyncMaxFetchAttempts Then Return
        ' Cap reached -- short-TTL 'NA' so a permanently-bad URL surfaces as a definite
        ' value instead of 'Refreshing' forever. After 60s the URL gets a fresh attempt.
        Try
            publicvars.mycache.Add(relative, "NA", DateTime.Now.AddSeconds(60))
            Dim _tmp As Integer
            ' The counter is removed after 'NA' is written, so once that entry expires the URL
            ' starts again from one failure.
            _failCounts.TryRemove(relative, _tmp)
        Catch
        End Try
    End Sub
    Private Function GetApiUrl(fullUrl As String)
        ' URLs that do not start with this literal prefix pass through unchanged.
        Return fullUrl.Replace("http://ds.norriria.com/", "")
    End Function
    Private Function GetCacheUrlFromApiUrl(apiUrl As String)

        ' Produces the relative path used as the mycache key, matching the keys FetchOneToCache
        ' writes.
        Return apiUrl.Replace(GetApiUrl(publicvars.mainurlforapisetting), "")
    End Function

    Public Function RunGroupCall() As Boolean
        ' Don't wait to start, show the user the application is refreshing data
        ExcelHelper.SetStatus("Refreshing selected data.")
        ' Kick off async code in the background, not waiting to finish.  
        ' Deliberately not using an Await here. 
        ' This task will update mycache directly with the data from all the calls upon completion.
        Dim urlsToGroupCall = TakeWaitListSnapshot()
        Dim waitListCount = urlsToGroupCall.Count
        If urlsToGroupCall Is Nothing Then Return False
        If urlsToGroupCall.Count < 1 Then Return True
        Try
            Dim chunkMax = 100
            Dim chunks As New List(Of List(Of String))
            If waitListCount <= chunkMax Then
                ''' fewer than 100 routes
                chunks.Add(urlsToGroupCall)
            Else
                ''' Chunk into 100 each
                For i = 0 To waitListCount Step chunkMax
                    ' Worked example: 250 routes give chunks of 100, 100 and 50. With exactly 200,
                    ' i reaches 200 and an empty chunk is added, which GetGroupCallData answers
                    ' with an empty list.
                    chunks.Add(urlsToGroupCall.GetRange(i, Math.Min(Math.Min(chunkMax, waitListCount - 1), waitListCount - i)))
                Next
            End If
            ''' This predictor can be optimized in v2.
            ExtendedMemoryCache.ExtraCacheSeconds = chunks.Count * 1.5
            ' This is an Async Sub, so control returns at its first Await: True means the batches
            ' were dispatched, not that mycache holds the replies.
            GetGroupCallDataAndStoreToCache(chunks)
            Return True
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            Return False
        Finally
            ExtendedMemoryCache.ExtraCacheSeconds = 0 ' Reset it back again as its only a temp increase needed for the refresh
        End Try
    End Function

    Public Function PortfolioDict(data) As Dictionary(Of String, Double)
        Dim d As New Dictionary(Of String, Double)
        Try


            If TypeOf data Is String Then
                ' A single string is one symbol, uppercased, with weight 1.
                d.Add(data.ToString.ToUpper, 1)
            ElseIf TypeOf data Is Object(,) Then
                ' if range is selected it will be iterated, since multi-dim
                Dim tempArr As Object(,) = data

                Dim dlist As New List(Of KeyValuePair(Of String, Double))

                Dim isFirstNumeric = False
                Dim isSecondNumeric = False
                Dim pos = 1

                For i = tempArr.GetLowerBound(0) To tempArr.GetUpperBound(0)
                    For i2 = tempArr.GetLowerBound(1) To tempArr.GetUpperBound(1)
                        ' This scan runs cell by cell in row order and leaves the inner loop at
                        ' the first number. isFirstNumeric ends up true when the last row scanned
                        ' holds a number. pos is never reset between rows: for one row
                        ' {AAPL,0.1,...}, AAPL raises pos to 2 and 0.1 sets isSecondNumeric.
                        isFirstNumeric = IsNumeric(tempArr(i, i2))
                        If isFirstNumeric Then
                            If pos = 2 Then
                                isSecondNumeric = True
                            End If

                            Exit For
                        End If
                        pos = pos + 1
                    Next i2
                Next

                If tempArr.Rank = 2 Then
                    If Not isFirstNumeric Then
                        ' if they just selected single column or single row, treat as synbols with equal weight
                        ' i.e. ={AAPL;GOOG;FB;USO} is same as ={AAPL,GOOG,FB,USO}
                        Dim weight = 100 / tempArr.Length / 100
                        For i = tempArr.GetLowerBound(0) To tempArr.GetUpperBound(0)
                            For i2 = tempArr.GetLowerBound(1) To tempArr.GetUpperBound(1)
                                dlist.Add(New KeyValuePair(Of String, Double)(tempArr(i, i2).ToString, weight))
                            Next i2
                        Next


                        ' Symbols are grouped case-insensitively and their weights summed, e.g.
                        ' {AAPL;aapl;GOOG} gives AAPL 0.667 and GOOG 0.333.
                        d = dlist.GroupBy(Function(x) x.Key.ToUpper).ToDictionary(Function(x) x.Key, Function(x) x.Select(Function(v) v.Value).Sum)
                    ElseIf isFirstNumeric Then
                        ''' if they just selected single column or single row of symbols and weights 
                        ''' consecutively treat them as synbol, weights
                        ' i.e. ={AAPL,0.1,GOOG, 0.5 ,FB,0.1 ,USO,0.3} is same as ={AAPL,0.1;GOOG, 0.5 ;FB,0.1 ;USO,0.3}
                        For j = 0 To If(UBound(tempArr, tempArr.Rank) > 1 AndAlso isSecondNumeric, UBound(tempArr, tempArr.Rank) - 1, (tempArr.Length \ 2) - 1)

                            ' A wide layout is one whose last dimension's upper bound is above 1.
                            ' It reads the symbol from row 0; otherwise symbols come from column 0
                            ' and weights from column 1.
                            If UBound(tempArr, tempArr.Rank) > 1 Then
                                ''' Row
                                ''' Some might select full set of columns. So check and skip them
                                If isSecondNumeric Then
                                    ' Handling the case at the beginning of OK to have pairs of columns selected
                                    dlist.Add(New KeyValuePair(Of String, Double)(tempArr(0, j).ToString, tempArr(0, j + 1)))
                                    ' Together with Next, this moves j by two so the weight cell
                                    ' is not read as a symbol.
                                    j = j + 1
                                Else
                                    dlist.Add(New KeyValuePair(Of String, Double)(tempArr(0, j).ToString, tempArr(1, j)))

                                End If
                            Else
                                dlist.Add(New KeyValuePair(Of String, Double)(tempArr(j, 0).ToString, tempArr(j, 1)))
                            End If
                        Next

                        d = dlist.GroupBy(Function(x) x.Key.ToUpper).ToDictionary(Function(x) x.Key, Function(x) x.Select(Function(v) v.Value).Sum)
                    End If

                End If
            End If
            Return d
        Catch ex As Exception
            ' Any failure, including a weight that cannot convert to Double, yields an empty
            ' portfolio rather than a partial one.
            Return New Dictionary(Of String, Double)
        End Try
    End Function

    Public Function PostAndGetValue(Of T)(endPoint As String, ByRef data As Object) As T
        ' The whole endPoint is URL-encoded, so a '/' inside it is sent as %2F.
        Dim url As String = $"{publicvars.mainurlforapisetting}{System.Web.HttpUtility.UrlEncode(endPoint)}?u={publicvars.NorriRiaEncryptedUsername}"

        Return WebRequestHelper.PostAndGetValue(Of T)(url, data)
    End Function

    Public Function PostAndGetDataTable(endPoint As String, ByRef data As Object) As DataTable
        Dim url As String = $"{publicvars.mainurlforapisetting}{System.Web.HttpUtility.UrlEncode(endPoint)}?u={publicvars.NorriRiaEncryptedUsername}"

        Return WebRequestHelper.PostAndGetData(url, data, DefaultSerializers.CsvSerializer)
    End Function

    Public Function PostAndGetStream(endPoint As String, ByRef data As Object) As Stream
        Dim url As String = $"{publicvars.mainurlforapisetting}{System.Web.HttpUtility.UrlEncode(endPoint)}?u={publicvars.NorriRiaEncryptedUsername}"

        Return WebRequestHelper.PostAndGetStream(url, data)
    End Function

    Public Function GetStream(endPoint As String) As Stream
        Dim url As String = $"{publicvars.mainurlforapisetting}{System.Web.HttpUtility.UrlEncode(endPoint)}?u={publicvars.NorriRiaEncryptedUsername}"

        Return WebRequestHelper.GetStream(url)
    End Function

    Public Function parsePostResponse(response As WebResponse)
        Dim responseText As String
        Using reader As New StreamReader(response.GetResponseStream())
            responseText = reader.ReadToEnd()
        End Using
        Return responseText
    End Function


    '''<summary>
    ''' Drain every relative path currently queued by ApiCallWaitlistAdd into mycache.
    ''' Two passes:
    '''   1) POST /GroupCall2/ for the batchable subset (NotBatchable routes are left out).
    '''   2) Parallel individual fetches (throttled, time-boxed by AsyncDrainMaxMs) for URLs
    '''      that are still missing from mycache after the batched response.
    ''' </summary>
    Public Async Function DrainWaitListToCache() As Task
        Dim urlsToGroupCall = TakeWaitListSnapshot()
        If urlsToGroupCall Is Nothing OrElse urlsToGroupCall.Count < 1 Then Return
        Try
            Dim waitListCount = urlsToGroupCall.Count
            Dim chunkMax = 100
            Dim chunks As New List(Of List(Of String))
            If waitListCount <= chunkMax Then
                chunks.Add(urlsToGroupCall)
            Else
                For i = 0 To waitListCount Step chunkMax
                    chunks.Add(urlsToGroupCall.GetRange(i, Math.Min(Math.Min(chunkMax, waitListCount - 1), waitListCount - i)))
                Next
            End If
            ExtendedMemoryCache.ExtraCacheSeconds = chunks.Count * 1.5
            Dim tasks = chunks.Select(Function(x) GetGroupCallData(x))
            Dim results = Await Task.WhenAll(tasks)
            For Each result In results
                For Each item In result
                    For Each kv In item
                        publicvars.mycache.Add(GetCacheUrlFromApiUrl(kv.Key), kv.Value, True)
                    Next
                Next
            Next

            ' Fallback pass: fetch individually whatever the batched response did not deliver.
            Dim missing = urlsToGroupCall.Where(Function(u) Not String.IsNullOrEmpty(u)).Select(Function(u) GetCacheUrlFromApiUrl(u)).Where(Function(r) publicvars.mycache.GetCacheValue(r) Is Nothing).Distinct().ToList()
            Dim parallelism = 8
            Dim offset = 0
            Dim sw = Stopwatch.StartNew()
            While offset < missing.Count
                ' The budget is checked only between batches, so a batch already running can
                ' overrun AsyncDrainMaxMs by up to one fetch timeout.
                If sw.ElapsedMilliseconds > publicvars.AsyncDrainMaxMs Then
                    Logging.LogMessageToFile("DrainWaitListToCache: fallback pass exceeded " & publicvars.AsyncDrainMaxMs & "ms; " & (missing.Count - offset) & " URLs deferred to the next drain.")
                    Exit While
                End If
                ' With parallelism 8, 20 missing URLs run as batches of 8, 8 and 4.
                Dim batch = missing.Skip(offset).Take(parallelism).ToList()
                Await Task.WhenAll(batch.Select(Function(relative) Task.Run(Sub() FetchOneToCache(relative))))
                offset += parallelism
            End While
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        Finally
            ' Reset on every path, including when the wait list was taken but the fetch failed.
            ExtendedMemoryCache.ExtraCacheSeconds = 0
        End Try
    End Function

    Private Async Sub GetGroupCallDataAndStoreToCache(calls As List(Of List(Of String)))
        Try
            Dim tasks = calls.Select(Function(x) GetGroupCallData(x))
            Dim results = Await Task.WhenAll(tasks)
            ExtendedMemoryCache.ExtraCacheSeconds = calls.Count * 1.5
            For Each result In results
                For Each item In result
                    For Each kv In item
                        publicvars.mycache.Add(GetCacheUrlFromApiUrl(kv.Key), kv.Value, True)
                    Next
                Next
            Next
            ' Routes the batched endpoint does not handle are fetched one by one.
            For Each relative In calls.SelectMany(Function(c) c).Where(Function(u) u IsNot Nothing AndAlso NotBatchable.IsMatch(u)).Select(Function(u) GetCacheUrlFromApiUrl(u)).Distinct().ToList()
                Await Task.Run(Sub() FetchOneToCache(relative))
            Next
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
        Finally
            ExtendedMemoryCache.ExtraCacheSeconds = 0
        End Try
    End Sub

    Private Async Function GetGroupCallData(callSymbols As List(Of String)) As Task(Of List(Of Dictionary(Of String, String)))
        If callSymbols IsNot Nothing Then
            ' NotBatchable routes are dropped from the POST; DrainWaitListToCache later finds them
            ' missing from mycache and fetches them one by one.
            callSymbols = callSymbols.Where(Function(u) Not NotBatchable.IsMatch(If(u, ""))).ToList()
        End If
        If callSymbols Is Nothing OrElse callSymbols.Count = 0 Then
            Return New List(Of Dictionary(Of String, String))
        End If
        Try
            Dim payload As New Dictionary(Of String, List(Of String))
            payload("routes") = callSymbols
            Dim jsonBytes = Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(payload))
            Dim req = CType(WebRequest.Create($"{publicvars.mainurlforapisetting}GroupCall2/{publicvars.NorriRiaEncryptedUsername}"), HttpWebRequest)
            req.Method = "POST"
            req.ContentType = "application/json"
            req.ContentLength = jsonBytes.Length
            req.Timeout = publicvars.AsyncBatchTimeoutMs
            Dim fetchTask = GetGroupCallDataCore(req, jsonBytes)
            Using cts As New CancellationTokenSource()
                ' HttpWebRequest.Timeout does not govern the Async calls, so racing against
                ' Task.Delay is what enforces AsyncBatchTimeoutMs here.
                Dim winner = Await Task.WhenAny(fetchTask, Task.Delay(publicvars.AsyncBatchTimeoutMs, cts.Token))
                If winner IsNot fetchTask Then
                    Try
                        ' Aborting makes fetchTask fault, and GetGroupCallDataCore turns that into
                        ' an empty list, so these routes are left to the fallback pass.
                        req.Abort()
                    Catch
                    End Try
                    Logging.LogMessageToFile("GetGroupCallData: batch of " & callSymbols.Count & " routes timed out after " & publicvars.AsyncBatchTimeoutMs & "ms and was aborted.")
                    Return New List(Of Dictionary(Of String, String))
                End If
                ' Cancelling stops the pending Delay timer once the fetch has won the race.
                cts.Cancel()
            End Using
            Return Await fetchTask
        Catch ex As Exception
            Return New List(Of Dictionary(Of String, String))
        End Try
    End Function

    Private Async Function GetGroupCallDataCore(req As HttpWebRequest, jsonBytes As Byte()) As Task(Of List(Of Dictionary(Of String, String)))
        Try
            Using requestStream = Await req.GetRequestStreamAsync()
                Await requestStream.WriteAsync(jsonBytes, 0, jsonBytes.Length)
            End Using
            Using response = Await req.GetResponseAsync()
                Using responseStream = response.GetResponseStream()
                    Using reader As New StreamReader(responseStream)
                        Dim body = Await reader.ReadToEndAsync()
                        Dim parsed = JsonConvert.DeserializeObject(Of Dictionary(Of String, List(Of Dictionary(Of String, String))))(body)
                        ' A reply with no "response" key gives an empty list. A body of "null"
                        ' throws here and is caught below, also giving an empty list.
                        Return If(parsed.ContainsKey("response"), parsed("response"), New List(Of Dictionary(Of String, String)))
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return New List(Of Dictionary(Of String, String))
        End Try
    End Function

End Module

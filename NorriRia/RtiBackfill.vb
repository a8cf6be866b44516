Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.Net
Imports System.Xml
Imports NorriRia.Common

''' <summary>
''' Background queue for QuoteMedia requests of four kinds:
'''  - Bars: a symbol's one-minute tape, N sessions, today's tape on its
'''    own after a stale file, or the older sessions still missing.
'''  - Expiry: nearest option expiration, requested once a price is known.
'''  - Ladder: one expiration's strike chain.
'''  - Today: a reconcile of today's live bars against the history file.
''' Everything QuoteMedia-facing funnels through this queue so requests
''' serialize, and each key has a bounded retry budget per ET day.
''' </summary>
Public Module RtiBackfill

    Private Enum RequestKind
        Bars
        Expiry
        Ladder
        Today
    End Enum

    ''' <summary>
    ''' Sessions serves Bars, Price serves Expiry, Expiration serves Ladder and WindowEnd serves
    ''' Today. Key decides duplicates and retry budgets.
    ''' </summary>
    Private Class BackfillRequest
        Public Kind As RequestKind
        Public Symbol As String
        Public Sessions As Integer
        Public Expiration As DateTime
        Public Price As Double
        Public WindowEnd As DateTime
        Public ReadOnly Property Key As String
            Get
                Select Case Kind
                    Case RequestKind.Expiry : Return Symbol & "|expiry"
                    ' Ladder keys carry the expiration date, so each expiration queues and retries
                    ' on its own; Bars keys are the bare symbol.
                    Case RequestKind.Ladder : Return Symbol & "|ladder|" & Expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
                    Case RequestKind.Today : Return Symbol & "|today"
                    Case Else : Return Symbol
                End Select
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Failure record for one key; a success removes it.
    ''' </summary>
    Private Class Attempt
        Public Count As Integer
        Public LastUtc As DateTime
        Public DayKey As String
    End Class

    Private ReadOnly _pending As New ConcurrentQueue(Of BackfillRequest)
    ''' <summary>
    ''' Keys of requests queued or running, guarded by _sync.
    ''' </summary>
    Private ReadOnly _queued As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _attempts As New ConcurrentDictionary(Of String, Attempt)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _sync As New Object()
    ''' <summary>
    ''' Running workers, read and written only under _sync.
    ''' </summary>
    Private _workers As Integer = 0

    Public MaxConcurrent As Integer = 2
    Public MaxAttemptsPerDay As Integer = 3
    Public RetryDelaySeconds As Integer = 120
    Public RequestTimeoutMs As Integer = 60000

    ' Reconcile knobs. The history file lags the clock either by
    ' CurrentLagMinutes or by DelayedLagMinutes; the verdict is learned
    ' once per ET day (_lagDay, _lag below) and shared by all series.
    ' A window is fetched once it ended plus that lag plus a few seconds.
    Public DelayedLagMinutes As Integer = 18
    Public CurrentLagMinutes As Integer = 2
    Public ReconcileGraceSeconds As Integer = 20
    Public ReconcileSpacingSeconds As Integer = 120
    Public MaxReconcilesPerDay As Integer = 6
    Private _lagDay As DateTime
    ''' <summary>
    ''' Both are guarded by _sync; -1 means no lag has been learned.
    ''' </summary>
    Private _lag As Integer = -1

    ''' <summary>
    ''' Enqueues today's reconcile for a series once the window ending at
    ''' the latest completed bucket (capped at 16:00, after 09:30) is due,
    ''' the series gets a reconcile slot and its tape reaches today. It
    ''' opens nothing otherwise, so callers may call it on every minute.
    ''' </summary>
    Public Sub ReconcileIfDue(ByVal series As RtiSymbolSeries, ByVal minuteOfDay As Integer, ByVal interval As Integer)
        Dim eastern = RtiTime.NowEastern()
        Dim [date] = eastern.Date
        Dim latestCompleted = RtiTime.BucketStart([date].AddMinutes(CDbl(minuteOfDay)), interval).AddMinutes(CDbl(interval))
        ' Minute 960 is 16:00 and 570 is 09:30 of the ET day. No window ends past 16:00, and none
        ' ending at 09:30 or earlier is reconciled.
        If latestCompleted > [date].AddMinutes(960) Then latestCompleted = [date].AddMinutes(960)
        If latestCompleted <= [date].AddMinutes(570) Then Return
        If Not ReconcileDue(series, latestCompleted, eastern) Then Return
        If Not series.TryReconcileSlot(DateTime.UtcNow, [date], MaxReconcilesPerDay, ReconcileSpacingSeconds, False) Then Return
        Dim tapeDay = series.LatestStart
        ' Only a series whose latest bar falls on today's ET date is reconciled.
        If tapeDay.HasValue AndAlso tapeDay.Value.Date = [date] Then
            ' A Today request changes no status, so its markLoading does nothing.
            Enqueue(New BackfillRequest With {
                .Kind = RequestKind.Today,
                .Symbol = series.Symbol,
                .WindowEnd = latestCompleted
            },
            Sub()
            End Sub)
        End If
    End Sub

    ' A window is due once the history is loaded, the window is not
    ' settled yet and the history lag plus a grace period has passed.
    ' Before the day's lag is known, the day's first call waits the
    ' current lag and later calls the delayed one.
    Private Function ReconcileDue(ByVal series As RtiSymbolSeries, ByVal windowEnd As DateTime,
            ByVal nowEastern As DateTime) As Boolean
        If series.HistoryStatus <> RtiHistoryStatus.Loaded Then Return False
        If series.SettledBefore >= windowEnd Then Return False
        Dim lag = HistoryLagMinutes()
        If lag < 0 Then lag = If(series.ReconcileCallsOn(nowEastern.Date) = 0, CurrentLagMinutes, DelayedLagMinutes)
        ' With the 20-second grace, a window ending at 10:05 is due at 10:07:20 on the day's first
        ' call (current lag of 2). On later calls with the lag still unknown, it is due at
        ' 10:23:20 (delayed lag of 18).
        Return nowEastern >= windowEnd.AddMinutes(CDbl(lag)).AddSeconds(CDbl(ReconcileGraceSeconds))
    End Function

    ''' <summary>
    ''' The lag of QuoteMedia's history file for the current ET day in
    ''' minutes, or -1 when no fetch has shown it yet today.
    ''' </summary>
    Public Function HistoryLagMinutes() As Integer
        SyncLock _sync
            ' A lag learned on an earlier ET date reads as unknown, so each day learns its lag
            ' afresh.
            Return If(_lagDay = RtiTime.NowEastern().Date, _lag, -1)
        End SyncLock
    End Function

    Public Sub Request(ByVal symbol As String, ByVal sessions As Integer)
        Dim key = RtiBarStore.Normalize(symbol)
        If key = "" Then Return
        Enqueue(New BackfillRequest With {.Kind = RequestKind.Bars, .Symbol = key, .Sessions = sessions},
            Sub()
                Dim s As RtiSymbolSeries = Nothing
                If RtiBarStore.TryGet(key, s) Then s.HistoryStatus = RtiHistoryStatus.Loading
            End Sub)
    End Sub

    Public Sub RequestExpiry(ByVal symbol As String, ByVal price As Double)
        Dim key = RtiBarStore.Normalize(symbol)
        If key = "" OrElse price <= 0 Then Return
        Enqueue(New BackfillRequest With {.Kind = RequestKind.Expiry, .Symbol = key, .Price = price},
            Sub()
                Dim o As RtiOptionSymbol = Nothing
                If RtiOptionChain.TryGet(key, o) Then o.NearestStatus = RtiHistoryStatus.Loading
            End Sub)
    End Sub

    Public Sub RequestLadder(ByVal symbol As String, ByVal expiration As DateTime)
        Dim key = RtiBarStore.Normalize(symbol)
        If key = "" Then Return
        Enqueue(New BackfillRequest With {.Kind = RequestKind.Ladder, .Symbol = key, .Expiration = expiration.Date},
            Sub()
                Dim o As RtiOptionSymbol = Nothing
                Dim l As RtiLadder = Nothing
                If RtiOptionChain.TryGet(key, o) AndAlso o.Ladders.TryGetValue(expiration.Date, l) Then l.Status = RtiHistoryStatus.Loading
            End Sub)
    End Sub

    Private Sub Enqueue(ByVal req As BackfillRequest, ByVal markLoading As Action)
        SyncLock _sync
            ' A key stays in _queued until its request finishes, so a duplicate of a queued or
            ' running request is dropped, along with its markLoading.
            If _queued.Contains(req.Key) Then Return
            Dim today = RtiTime.NowEastern().ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Dim a As Attempt = Nothing
            ' Entries exist only for keys that failed. Counts from an earlier ET day are ignored,
            ' so the budget resets at ET midnight.
            If _attempts.TryGetValue(req.Key, a) AndAlso a.DayKey = today Then
                If a.Count >= MaxAttemptsPerDay Then Return
                ' With the defaults, a key gets at most 3 failed tries a day, at least 120 seconds
                ' apart. A refused request leaves its status untouched.
                If (DateTime.UtcNow - a.LastUtc).TotalSeconds < RetryDelaySeconds Then Return
            End If
            _queued.Add(req.Key)
            _pending.Enqueue(req)
            markLoading()
            ' Workers are counted under _sync, so at most MaxConcurrent run. Each one exits only
            ' after finding the queue empty under the same lock.
            If _workers < MaxConcurrent Then
                _workers += 1
                Task.Run(New Action(AddressOf WorkerLoop))
            End If
        End SyncLock
    End Sub

    Private Sub WorkerLoop()
        Do
            Dim req As BackfillRequest = Nothing
            Do While _pending.TryDequeue(req)
                Try
                    Process(req)
                Catch ex As Exception
                    Logging.LogMessageToFile(ex, "RtiBackfill.WorkerLoop")
                Finally
                    SyncLock _sync
                        _queued.Remove(req.Key)
                    End SyncLock
                End Try
            Loop
            ' The emptiness check and the decrement share the lock that Enqueue holds. An item
            ' queued after the inner loop drained is either picked up on this worker's next pass
            ' or sees the lowered count and starts a new worker.
            SyncLock _sync
                If _pending.IsEmpty Then
                    _workers -= 1
                    Exit Do
                End If
            End SyncLock
        Loop
    End Sub

    Private Sub Process(ByVal req As BackfillRequest)
        ' The day is taken before the work, so a failure that runs past ET midnight counts against
        ' the day the request began.
        Dim today = RtiTime.NowEastern().ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Try
            Select Case req.Kind
                Case RequestKind.Bars : ProcessBars(req)
                Case RequestKind.Expiry : ProcessExpiry(req)
                Case RequestKind.Ladder : ProcessLadder(req)
                Case RequestKind.Today : ProcessToday(req)
            End Select
            Dim gone As Attempt = Nothing
            ' Any success clears the key's failure record entirely.
            _attempts.TryRemove(req.Key, gone)
        Catch ex As Exception
            Dim a = _attempts.GetOrAdd(req.Key, Function(k) New Attempt With {.DayKey = today})
            ' A record from an earlier day restarts at zero, so this failure counts as the first
            ' of the new day.
            If a.DayKey <> today Then
                a.DayKey = today
                a.Count = 0
            End If
            a.Count += 1
            a.LastUtc = DateTime.UtcNow
            MarkFailed(req, ShortMessage(ex))
            Logging.LogMessageToFile(ex, "RtiBackfill " & req.Key)
        End Try
    End Sub

    Private Sub MarkFailed(ByVal req As BackfillRequest, ByVal message As String)
        Select Case req.Kind
            Case RequestKind.Bars
                Dim s As RtiSymbolSeries = Nothing
                ' In a single-line If, every statement after Then is conditional, so the error is
                ' set only together with the status.
                If RtiBarStore.TryGet(req.Symbol, s) Then s.HistoryStatus = RtiHistoryStatus.Failed : s.HistoryError = message
            Case RequestKind.Expiry
                Dim o As RtiOptionSymbol = Nothing
                If RtiOptionChain.TryGet(req.Symbol, o) Then o.NearestStatus = RtiHistoryStatus.Failed : o.NearestError = message
            Case RequestKind.Ladder
                Dim o As RtiOptionSymbol = Nothing
                Dim l As RtiLadder = Nothing
                If RtiOptionChain.TryGet(req.Symbol, o) AndAlso o.Ladders.TryGetValue(req.Expiration, l) Then l.Status = RtiHistoryStatus.Failed : l.Error = message
            Case RequestKind.Today
                Dim s As RtiSymbolSeries = Nothing
                ' The series is still saved, so live bars survive a failed reconcile.
                If RtiBarStore.TryGet(req.Symbol, s) Then RtiDisk.Save(s)
                Logging.LogMessageToFile("RtiReconcile: " & req.Symbol & " window to " & req.WindowEnd.ToString("HH:mm", CultureInfo.InvariantCulture) & " failed (" & message & "), live bars kept, not settled")
        End Select
    End Sub

    Private Function ShortMessage(ByVal ex As Exception) As String
        ' A null message falls back to the type name. Longer text is cut to 120 characters plus an
        ' ellipsis.
        Dim text = If(ex.Message, ex.GetType().Name)
        If text.Length > 120 Then text = text.Substring(0, 120) & "..."
        Return text
    End Function

    Private Sub ProcessBars(ByVal req As BackfillRequest)
        Dim s As RtiSymbolSeries = Nothing
        If Not RtiBarStore.TryGet(req.Symbol, s) Then Return
        Dim fromDisk = False
        Dim diskAt As DateTime? = Nothing
        ' The disk copy is tried only while the series holds no sealed bars.
        If s.SealedCount = 0 Then
            Try
                fromDisk = RtiDisk.TryLoad(s, diskAt)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "RtiDisk.TryLoad " & req.Symbol)
            End Try
        End If
        Dim eastern = RtiTime.NowEastern()
        Dim today = eastern.Date

        ' Four cases: a full fill of N sessions, today's tape on its own
        ' after a stale file, the older sessions still missing before the
        ' earliest bar in hand, or nothing to fetch.
        Dim have = If(s.HistoryStatus = RtiHistoryStatus.Loaded, s.HistorySessions, 0)
        ' Only a file loaded from disk can be stale.
        Dim stale = fromDisk AndAlso RtiTime.IsSessionStale(diskAt, eastern)

        ' Sessions of 0 or 1 both start from today; 5 sessions start four trading days back.
        Dim targetDay = RtiTime.TradingDaysBack(today, Math.Max(0, req.Sessions - 1))
        Dim [end] As System.Nullable(Of Date) = Nothing
        Dim fetchStart As DateTime
        Dim why As String
        ' A full fill happens when no history is loaded, or when a stale file falls short of the
        ' requested sessions.
        If have = 0 OrElse (stale AndAlso have < req.Sessions) Then
            ' Full fill from N trading days back.
            fetchStart = targetDay
            why = req.Sessions & " sessions"
        ElseIf stale Then
            ' Today's tape on its own.
            fetchStart = today
            why = "today, file ended " & diskAt.Value.ToString("HH:mm", CultureInfo.InvariantCulture)
        ElseIf have < req.Sessions Then
            ' Only the sessions missing before the earliest bar in hand.
            Dim esd As DateTime? = s.EarliestStart
            fetchStart = targetDay
            ' The fetch ends the day before the earliest bar in hand, or today when there is none.
            [end] = If(esd.HasValue, esd.Value.Date.AddDays(-1), today)
            why = "older sessions"
            ' Example: 3 sessions reaching back to Monday, with the earliest bar already on
            ' Monday, end the fetch on Sunday. That is before the start, so nothing is fetched.
            If [end].Value < fetchStart Then
                ' Nothing older to fetch; the session count is still recorded.
                s.MergeHistory(Enumerable.Empty(Of RtiBar)(), req.Sessions)
                Return
            End If
        Else
            Logging.LogMessageToFile("RtiBackfill: " & req.Symbol & " restored " & s.SealedCount & " one-minute bars from disk (" & have & " sessions)")
            Return
        End If

        ' Taken before the download, so the cut is measured from the minute the request started.
        Dim fetchNow = RtiTime.FloorToMinute(RtiTime.NowEastern())
        Dim bars = FetchOneMinuteBars(req.Symbol, fetchStart, [end])
        s.MergeHistory(bars, req.Sessions)
        Dim tailStart As DateTime
        ' Only the open-ended fetches, the full fill and today's tape, reach today.
        If Not [end].HasValue Then
            ' A fetch that reaches today also settles today's bars up to the cut.
            Try
                Dim dropped As Integer = 0
                s.MergeSettled(bars, fetchNow, SettledCut(bars, fetchNow, s, tailStart), False, dropped)
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "RtiReconcile watermark " & req.Symbol)
            End Try
        End If
        RtiDisk.Save(s)
        Logging.LogMessageToFile("RtiBackfill: " & req.Symbol & " loaded " & bars.Count & " one-minute bars (" & why & ")")
    End Sub

    ' Today's reconcile: fetches today's tape, settles the bars before the
    ' cut, and turns reconciling off for the day when neither the fetch
    ' nor the history in hand shows any volume.
    Private Sub ProcessToday(ByVal req As BackfillRequest)
        Dim s As RtiSymbolSeries = Nothing
        Dim fetchWallNow As DateTime
        If Not RtiBarStore.TryGet(req.Symbol, s) Then Return
        Dim schedNow = RtiTime.NowEastern()
        ' Due is checked again at run time, since the window may have settled or the lag may have
        ' been learned after the request was queued.
        If Not ReconcileDue(s, req.WindowEnd, schedNow) Then Return
        ' The slot is taken before the fetch, so a failing fetch counts too.
        If Not s.TryReconcileSlot(DateTime.UtcNow, schedNow.Date, MaxReconcilesPerDay, ReconcileSpacingSeconds, True) Then Return
        fetchWallNow = RtiTime.FloorToMinute(schedNow)
        Dim allBars = FetchOneMinuteBars(req.Symbol, schedNow.Date, Nothing)
        Dim tailStart As DateTime
        Dim cut = SettledCut(allBars, fetchWallNow, s, tailStart)
        Dim dropped As Integer
        Dim settled = s.MergeSettled(allBars, fetchWallNow, cut, True, dropped)
        ' newTape serves only the log line below.
        Dim newTape = allBars.Where(Function(b) b.Start.Date = fetchWallNow.Date AndAlso b.Start < fetchWallNow).ToList()
        ' Reconciling stops for the day only when nothing settled and neither the fetched bars nor
        ' the history bars in hand carry any volume.
        Dim feedStalled = settled < 0 AndAlso
            Not allBars.Any(Function(b) b.Volume > 0) AndAlso
            Not s.GetBars(1, RtiBarStore.RegularSessionOnly, False).Any(Function(b) b.FromHistory AndAlso b.Volume > 0)
        If feedStalled Then s.StopReconcileToday(fetchWallNow.Date, MaxReconcilesPerDay)
        RtiDisk.Save(s)
        Dim [stop] As DateTime, calls As Integer, lastCall As DateTime
        s.GetReconcileState(schedNow.Date, [stop], calls, lastCall)
        Dim mins = Function(m As DateTime?) If(m.HasValue, m.Value.ToString("HH:mm", CultureInfo.InvariantCulture), "none")
        Dim lag = HistoryLagMinutes()
        Logging.LogMessageToFile("RtiReconcile: " & req.Symbol &
            " window to " & mins(req.WindowEnd) &
            ", requested " & schedNow.ToString("HH:mm:ss", CultureInfo.InvariantCulture) & " ET, lag " &
            If(lag < 0, "unknown", lag & " min") &
            ", " & allBars.Count & " bars returned (newest " & mins(If(newTape.Count <> 0, CType(newTape.Max(Function(b) b.Start), Date?), CType(Nothing, Date?))) &
            ", newest with volume " & mins(newTape.Where(Function(b) b.Volume > 0).Select(Function(b) CType(b.Start, Date?)).Max()) &
            ", volume-0 tail from " & mins(If(tailStart < fetchWallNow, CType(tailStart, Date?), CType(Nothing, Date?))) &
            "), cut " & mins(cut) & ", " & If(settled < 0, "no settled regular bar (live bars kept)", settled & " settled bars merged, " & dropped & " live-only dropped") &
            ", settled before " & mins(If([stop] > DateTime.MinValue, CType([stop], Date?), CType(Nothing, Date?))) &
            ", window " & If(([stop] >= req.WindowEnd), "SETTLED", "not settled") &
            If(feedStalled, ", no volume today: reconcile off for today", "") &
            ", call " & calls & " of " & MaxReconcilesPerDay & " today")
    End Sub

    ''' <summary>
    ''' The cut for this fetch: the earlier of the start of today's
    ''' trailing volume-0 tail (returned in tailStart) and fetchMinute less
    ''' the day's history lag. A fetch whose data carries volume teaches
    ''' the lag: a volume-0 tail of two minutes or more marks the delayed
    ''' lag, a newest bar with volume within two minutes the current one.
    ''' </summary>
    Private Function SettledCut(ByVal bars As List(Of RtiBar), ByVal fetchMinute As DateTime,
            ByVal series As RtiSymbolSeries, ByRef tailStart As DateTime) As DateTime
        ' Only bars of the fetch day that start before the fetch minute count; the bar at the
        ' fetch minute itself is left out.
        Dim today = bars.Where(Function(b) b.Start.Date = fetchMinute.Date AndAlso b.Start < fetchMinute).OrderByDescending(Function(b) b.Start).ToList()

        ' Trailing empty minutes, newest first, up to the first one with volume.
        tailStart = fetchMinute
        ' With no bars, or with a newest bar that has volume, tailStart stays at fetchMinute,
        ' meaning there is no tail.
        For Each bar In today
            If bar.Volume > 0 Then Exit For
            tailStart = bar.Start
        Next
        Dim learned = -1
        ' The lag is only taught by a series whose data carries volume.
        Dim lagKnown = today.Count > 0 AndAlso
            (bars.Any(Function(b) b.Volume > 0) OrElse
             series.GetBars(1, RtiBarStore.RegularSessionOnly, False).Any(Function(b) b.FromHistory AndAlso b.Volume > 0))
        If lagKnown Then
            ' Example: a fetch minute of 10:30, volume-0 bars at 10:28 and 10:29 and volume at
            ' 10:27 put the tail start at 10:28. That is two minutes, so the delayed lag is
            ' learned.
            If (fetchMinute - tailStart).TotalMinutes >= 2 Then
                learned = DelayedLagMinutes
            ElseIf today(0).Volume > 0 AndAlso (fetchMinute - today(0).Start).TotalMinutes <= 2 Then
                learned = CurrentLagMinutes
            End If
        End If

        Dim settled As Boolean = False
        Dim lag As Integer
        SyncLock _sync
            ' The day's lag only rises: a first verdict or a larger one replaces it. Once the
            ' delayed lag is seen, a later current-lag fetch cannot lower it until the ET date
            ' changes.
            If learned >= 0 AndAlso (_lagDay <> fetchMinute.Date OrElse learned > _lag) Then
                _lagDay = fetchMinute.Date : _lag = learned : settled = True
            End If
            ' With no verdict for this date, the cut falls back to the delayed lag, the later of
            ' the two.
            lag = If(_lagDay = fetchMinute.Date AndAlso _lag >= 0, _lag, DelayedLagMinutes)
        End SyncLock

        If settled Then _
            Logging.LogMessageToFile("RtiReconcile: history lag " & learned & " min, learned from " & series.Symbol & " at " & fetchMinute.ToString("HH:mm", CultureInfo.InvariantCulture) & " ET")

        Dim cut = fetchMinute.AddMinutes(-lag)
        ' With the delayed lag of 18, a fetch minute of 10:30 gives 10:12. A volume-0 tail
        ' starting at 10:05 pulls the cut back to 10:05; one starting at 10:28 leaves it at 10:12.
        Return If(tailStart < cut, tailStart, cut)
    End Function

    Public Function FetchOneMinuteBars(ByVal symbol As String, ByVal startDate As Date, ByVal endDate As System.Nullable(Of Date)) As List(Of RtiBar)
        Dim query = "interval=1&start=" & startDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        If endDate.HasValue Then query &= "&end=" & endDate.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Return ParseIntervalsXml(QuoteMediaGet("getIntervals", symbol, query))
    End Function

    Private Sub ProcessExpiry(ByVal req As BackfillRequest)
        Dim o As RtiOptionSymbol = Nothing
        If Not RtiOptionChain.TryGet(req.Symbol, o) Then Return
        RestoreOptionsOnce(o)
        If o.NearestStatus = RtiHistoryStatus.Loaded Then Return
        ' Two windows: calls expiring within 60 days with strikes within 5%
        ' of the price, then within 400 days and 25%.
        Dim [today] = RtiTime.NowEastern().Date
        ' Example at price 101.3: the first pass asks for strikes 96 to 107 expiring within 60
        ' days, the second for 75 to 127 within 400 days.
        Dim windows = New Integer() {60, 400}
        Dim bands = New Double() {0.05, 0.25}
        Dim settle As System.Nullable(Of Date) = Nothing
        For i = 0 To windows.Length - 1
            Dim query = "callput=Call" &
                "&expireMin=" & [today].ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) &
                "&expireMax=" & [today].AddDays(windows(i)).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) &
                "&strikeMin=" & Math.Floor(req.Price * (1.0 - bands(i))).ToString(CultureInfo.InvariantCulture) &
                "&strikeMax=" & Math.Ceiling(req.Price * (1.0 + bands(i))).ToString(CultureInfo.InvariantCulture)
            settle = RtiOptionChain.NearestExpiryFromChainXml(QuoteMediaGet("getOptionChain", req.Symbol, query), [today])
            If settle.HasValue Then Exit For
        Next
        ' Throwing here lets Process count the failure and mark the expiry Failed.
        If Not settle.HasValue Then Throw New WebException("QuoteMedia lists no option expirations for " & req.Symbol)

        Dim nearest = settle.Value
        o.NearestExpiration = nearest
        o.NearestStatus = RtiHistoryStatus.Loaded
        o.NearestError = Nothing
        o.Dirty = True
        RtiOptionChain.SaveToDisk(o)
        Logging.LogMessageToFile("RtiBackfill: " & req.Symbol & " nearest expiration " & nearest.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture))
    End Sub

    Private Sub ProcessLadder(ByVal req As BackfillRequest)
        Dim o As RtiOptionSymbol = Nothing
        If Not RtiOptionChain.TryGet(req.Symbol, o) Then Return
        RestoreOptionsOnce(o)
        ' The ladder is created here if absent, so markLoading at enqueue time may have found
        ' nothing to mark.
        Dim ladder = o.Ladders.GetOrAdd(req.Expiration, Function(d) New RtiLadder With {.Expiration = d})
        If ladder.Status = RtiHistoryStatus.Loaded Then Return
        Dim stamp = req.Expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        Dim xml = QuoteMediaGet("getOptionChain", req.Symbol, "expireMin=" & stamp & "&expireMax=" & stamp & "&money=All")
        ' A ladder marked Loaded while the download ran is left as it is, and the response is
        ' discarded.
        If ladder.Status = RtiHistoryStatus.Loaded Then Return
        RtiOptionChain.ParseChainXml(xml, ladder)
        ladder.LoadedUtc = DateTime.UtcNow
        ladder.Error = Nothing
        ' Status turns Loaded only after the strikes and error are set.
        ladder.Status = RtiHistoryStatus.Loaded
        o.Dirty = True
        RtiOptionChain.SaveToDisk(o)
        Logging.LogMessageToFile("RtiBackfill: " & req.Symbol & " loaded " & ladder.Strikes.Length & " strikes for " & stamp)
    End Sub

    Private Sub RestoreOptionsOnce(ByVal o As RtiOptionSymbol)
        ' Expiry and Ladder requests for one symbol have different keys and can run at once. The
        ' lock on the symbol object keeps the disk restore to a single run.
        SyncLock o
            If o.DiskChecked Then Return
            Try
                If RtiOptionChain.TryLoadFromDisk(o) Then Logging.LogMessageToFile("RtiBackfill: " & o.Symbol & " option ladders restored from disk")
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "RtiOptionChain.TryLoadFromDisk " & o.Symbol)
            Finally
                ' This is set even when the load throws, so an unreadable file is not tried again.
                o.DiskChecked = True
            End Try
        End SyncLock
    End Sub

    ' One QuoteMedia request. A fault about the symbol fails at once; any
    ' other fault gets exactly one retry with a fresh session.
    Private Function QuoteMediaGet(ByVal method As String, ByVal symbol As String, ByVal query As String) As String
        Dim qm = publicvars.QuoteMedia
        If qm Is Nothing OrElse Not qm.IsActive Then Throw New InvalidOperationException("QuoteMedia is not configured")

        Dim qmSymbol = qm.ConvertSyntaxString(symbol)
        Dim xml = Download(BuildUrl(qm, method, qmSymbol, query, False))

        Dim fault = FaultOf(xml)
        If fault IsNot Nothing Then
            ' Any fault text mentioning "symbol", in any letter case, fails without a retry.
            If fault.IndexOf("symbol", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ' A fresh session does not help a bad symbol.
                Throw New WebException("QuoteMedia " & method & ": " & fault)
            Else
                ' Any other fault may be a stale session: retry once with a new one.
                xml = Download(BuildUrl(qm, method, qmSymbol, query, True))
                fault = FaultOf(xml)
                If fault IsNot Nothing Then Throw New WebException("QuoteMedia " & method & ": " & fault)
            End If
        End If

        Return xml
    End Function

    Private Function BuildUrl(ByVal qm As DSQuoteMedia, ByVal method As String, ByVal qmSymbol As String, ByVal query As String, ByVal forceNewSession As Boolean) As String
        Dim session = qm.GetSessionId(forceNewSession)
        If String.IsNullOrEmpty(session) Then Throw New WebException("QuoteMedia authentication failed")
        Return qm.ApiUrl & method & ".xml" &
            "?webmasterId=" & Uri.EscapeDataString(qm.WebMasterId) &
            "&sid=" & Uri.EscapeDataString(session) &
            "&symbol=" & Uri.EscapeDataString(qmSymbol) & "&" & query
    End Function

    Private Function Download(ByVal url As String) As String
        ' This property is process-wide and is set on every download.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
        Dim request = CType(WebRequest.Create(url), HttpWebRequest)
        ' Timeout bounds the wait for the response; ReadWriteTimeout bounds each read of the body.
        request.Timeout = RequestTimeoutMs
        request.ReadWriteTimeout = RequestTimeoutMs
        Using response = CType(request.GetResponse(), HttpWebResponse)
            Using reader As IO.StreamReader = New IO.StreamReader(response.GetResponseStream())
                Return reader.ReadToEnd()
            End Using
        End Using
    End Function

    Private Function FaultOf(ByVal xml As String) As String
        ' An empty body counts as a fault, so it gets the one retry.
        If String.IsNullOrWhiteSpace(xml) Then Return "empty response"
        ' Malformed XML throws here and is not retried.
        Dim doc = LoadXml(xml)
        Dim f = doc.SelectSingleNode("/results/error/faultstring")
        Return If(f IsNot Nothing, f.InnerText, Nothing)
    End Function

    Private Function LoadXml(ByVal xml As String) As XmlDocument
        Dim doc As New XmlDocument()
        ' No external DTDs or entities named in the response are fetched.
        doc.XmlResolver = Nothing
        doc.LoadXml(xml)
        Return doc
    End Function

    Public Function ParseIntervalsXml(ByVal xml As String) As List(Of RtiBar)
        Dim doc = LoadXml(xml)
        Dim bars As New List(Of RtiBar)
        For Each node As XmlNode In doc.SelectNodes("/results/intraday/interval")
            Dim startAttr = node.Attributes("startdatetime")
            If startAttr Is Nothing Then Continue For
            Dim stamp As DateTimeOffset
            If Not DateTimeOffset.TryParse(startAttr.Value, CultureInfo.InvariantCulture, DateTimeStyles.None, stamp) Then Continue For

            ' The offset in the stamp fixes the instant. The result is that instant's Eastern
            ' wall-clock time, floored to the minute.
            Dim et = TimeZoneInfo.ConvertTime(stamp, RtiTime.Eastern).DateTime
            et = RtiTime.FloorToMinute(et)
            Dim open = ChildDouble(node, "open")
            Dim high = ChildDouble(node, "high")
            Dim low = ChildDouble(node, "low")
            Dim close = ChildDouble(node, "close")
            ' A minute without a close is skipped; a missing open, high or
            ' low is filled from the close.
            If Double.IsNaN(close) Then Continue For
            If Double.IsNaN(open) Then open = close
            ' Open is filled first, so a bar with only a close gets open, high and low all equal
            ' to that close.
            If Double.IsNaN(high) Then high = Math.Max(open, close)
            If Double.IsNaN(low) Then low = Math.Min(open, close)
            Dim volume = ChildDouble(node, "sharevolume")
            ' sharevolume is preferred, then avolume. A bar with neither counts as volume 0, which
            ' the reconcile reads as an empty minute.
            If Double.IsNaN(volume) Then volume = ChildDouble(node, "avolume")
            If Double.IsNaN(volume) Then volume = 0
            Dim vwap = ChildDouble(node, "vwap")
            If Double.IsNaN(vwap) Then vwap = 0
            ' The type attribute names the session; without one the clock decides.
            Dim session As RtiSession
            Dim typeAttr = node.Attributes("type")
            Select Case If(typeAttr Is Nothing, "", typeAttr.Value.ToUpperInvariant())
                Case "PRE" : session = RtiSession.Pre
                Case "POST" : session = RtiSession.Post
                Case "MKT", "REG" : session = RtiSession.Regular
                Case Else : session = RtiTime.SessionOf(et)
            End Select
            bars.Add(New RtiBar(et, open, high, low, close, volume, vwap, session) With {.FromHistory = True})
        Next
        ' Bars come back oldest first, whatever order the response used.
        Return bars.OrderBy(Function(b) b.Start).ToList()
    End Function

    Private Function ChildDouble(ByVal node As XmlNode, ByVal name As String) As Double
        Dim child = node.SelectSingleNode(name)
        Dim d As Double
        ' A missing or unparsable value returns NaN, which the callers test for.
        If child IsNot Nothing AndAlso Double.TryParse(child.InnerText, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
        Return Double.NaN
    End Function

End Module

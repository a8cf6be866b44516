''' <summary>
''' Maintains one symbol's ascending list of sealed one-minute bars plus a single forming bar, built
''' from live trade ticks and merged with fetched history. ApplyTrade folds ticks into the forming
''' bar and seals it when a later minute arrives, while SealIfElapsed seals it by clock.
''' MergeHistory and MergeSettled go through the same binary-search insert, and MergeSettled also
''' advances a settled-before watermark whose fetches the reconcile members ration per day. Every
''' mutation runs under _lock and calls Bump, which raises the version and empties the cache that
''' GetBars fills. Dirty is only ever set here, never cleared.
''' </summary>
Public Class RtiSymbolSeries
    Public ReadOnly Symbol As String
    Private ReadOnly _lock As New Object()
    Private ReadOnly _bars As New List(Of RtiBar)

    ''' <summary>
    ''' Cached GetBars result for one key, valid only while Version still equals _version.
    ''' </summary>
    Private Class DerivedSeries
        Public Version As Long
        Public Bars() As RtiBar
    End Class
    Private _forming As RtiBar
    ''' <summary>
    ''' NaN until the first cumulative volume arrives, so that first tick falls back to its own size
    ''' instead of a difference.
    ''' </summary>
    Private _lastAccVolume As Double = Double.NaN
    ''' <summary>
    ''' Only the immediately preceding trade is compared, so a repeat separated by a different trade
    ''' is accepted again.
    ''' </summary>
    Private _lastTradeKey As String = ""      ' dedupe identical trade events
    ''' <summary>
    ''' Incremented by Bump and compared against each cached DerivedSeries to detect stale entries.
    ''' </summary>
    Private _version As Long = 0
    Private ReadOnly _derived As New Dictionary(Of String, DerivedSeries)

    ' Cold-cache / subscription bookkeeping
    Public Property LastReferencedUtc As Date
    Public Property LastTradeUtc As Date
    Public Property HistoryStatus As RtiHistoryStatus = RtiHistoryStatus.NotRequested
    Public Property HistorySessions As Integer = 0  ' distinct RTH sessions present (RTH-essential gate)
    Public Property HistoryLoadedUtc As Date
    Public Property HistoryError As String
    Public Property Dirty As Boolean

    ''' <summary>
    ''' Date.MinValue means nothing is settled yet; MergeSettled and SetReconcileState only ever
    ''' move it forward.
    ''' </summary>
    Private _settledBefore As Date = Date.MinValue
    ''' <summary>
    ''' The call counter belongs to this day and is reset whenever a different day is passed in.
    ''' </summary>
    Private _reconcileDay As Date
    Private _reconcileCalls As Integer
    Private _lastReconcileUtc As Date

    Public Sub New(symbol As String)
        Me.Symbol = symbol
        Me.LastReferencedUtc = Date.UtcNow
    End Sub

    ''' <summary>
    ''' Interlocked.Read gives an atomic 64-bit read without taking _lock.
    ''' </summary>
    Public ReadOnly Property Version As Long
        Get
            Return System.Threading.Interlocked.Read(_version)
        End Get
    End Property

    ''' <summary>
    ''' Callers must hold _lock because _derived is a plain Dictionary; clearing it forces GetBars
    ''' to rebuild on the next call.
    ''' </summary>
    Private Sub Bump()
        System.Threading.Interlocked.Increment(_version)
        _derived.Clear()
    End Sub

    ''' <summary>
    ''' Folds one tick into the forming minute bar, sealing the previous minute first when the tick
    ''' belongs to a later one.
    ''' </summary>
    Public Sub ApplyTrade(eastern As Date, price As Double, size As Double?, accVolume As Double?, vwap As Double?)
        ' Rejects zero, negative, NaN and infinite prices before taking the lock.
        If price <= 0 OrElse Double.IsNaN(price) OrElse Double.IsInfinity(price) Then Exit Sub

        SyncLock _lock
            ' stream keep-alive repeats
            Dim tradeKey As String = eastern.Ticks.ToString() & "|" & price.ToString("R") & "|" &
                                     If(accVolume Is Nothing, "", accVolume.Value.ToString("R"))
            If tradeKey = _lastTradeKey Then Exit Sub
            _lastTradeKey = tradeKey
            ' Liveness anchor: any genuine new last sale, regardless of its exchange-print
            ' timestamp. Stamped before the old-timestamp / corrected-print guards below,
            ' so a delayed or backdated print still advances it.
            LastTradeUtc = Date.UtcNow
            Dim minuteStart As Date = RtiTime.FloorToMinute(eastern)
            ' A tick older than the forming minute is dropped rather than reopening a minute
            ' already moved past.
            If _forming IsNot Nothing AndAlso minuteStart < _forming.Start Then Exit Sub
            ' With no forming bar the tick must be strictly after the last sealed bar; an equal
            ' minute is dropped too, so a sealed minute is never reopened.
            If _forming Is Nothing AndAlso _bars.Count > 0 AndAlso minuteStart <= _bars(_bars.Count - 1).Start Then Exit Sub

            ' Size comes from the cumulative volume difference when available, e.g. 1000 then 1250
            ' gives 250; if the total falls, say to 40, size is used or 0, and 40 becomes the new
            ' baseline.
            Dim tradeSize As Double = 0
            If accVolume IsNot Nothing Then
                If Not Double.IsNaN(_lastAccVolume) AndAlso accVolume.Value >= _lastAccVolume Then
                    tradeSize = accVolume.Value - _lastAccVolume
                ElseIf size IsNot Nothing Then
                    tradeSize = size.Value
                End If
                _lastAccVolume = accVolume.Value
            ElseIf size IsNot Nothing Then
                tradeSize = size.Value
            End If

            ' A negative or NaN size adds nothing to the bar's volume.
            If tradeSize < 0 OrElse Double.IsNaN(tradeSize) Then tradeSize = 0

            ' Sealing happens only on a tick from a later minute, so minutes with no trades
            ' produce no bar.
            If _forming IsNot Nothing AndAlso minuteStart > _forming.Start Then SealFormingLocked()

            If _forming Is Nothing Then
                ' The new bar opens with all four prices equal to the tick and zero volume; the
                ' tick's size is added just below.
                _forming = New RtiBar(minuteStart, price, price, price, price, 0, If(vwap Is Nothing, 0, vwap.Value), RtiTime.SessionOf(minuteStart)) With {.IsForming = True}
            End If

            If price > _forming.High Then _forming.High = price
            If price < _forming.Low Then _forming.Low = price
            _forming.Close = price
            _forming.Volume += tradeSize
            ' VWAP is only overwritten by a positive value, so a missing or zero VWAP keeps the
            ' last one.
            If vwap IsNot Nothing AndAlso vwap.Value > 0 Then _forming.Vwap = vwap.Value

            Bump()
        End SyncLock
    End Sub


    ''' <summary>
    ''' Seals by clock once the minute has fully passed, e.g. a forming 09:31 bar seals at 09:32:00
    ''' Eastern; callers pass Eastern time.
    ''' </summary>
    Public Sub SealIfElapsed(nowEastern As Date)
        SyncLock _lock
            If _forming IsNot Nothing AndAlso nowEastern >= _forming.Start.AddMinutes(1) Then
                SealFormingLocked()
                Bump()
            End If
        End SyncLock
    End Sub


    ''' <summary>
    ''' Caller holds _lock. A bar rejected by Keep is discarded, and preferExisting lets an already
    ''' stored history bar win over the live one.
    ''' </summary>
    Private Sub SealFormingLocked()
        If _forming Is Nothing Then Exit Sub
        _forming.IsForming = False
        If Keep(_forming) Then
            InsertOrReplaceLocked(_forming, preferExisting:=True)
            Dirty = True
        End If
        _forming = Nothing
    End Sub

    Private Function Keep(bar As RtiBar) As Boolean
        ' When the shared RegularSessionOnly switch is off, every session is kept.
        Return (Not RtiBarStore.RegularSessionOnly) OrElse (bar.Session = RtiSession.Regular)
    End Function

    ''' <summary>
    ''' Replaces stored bars at matching minutes, but skips bars at or after the forming minute so
    ''' the live bar wins there; HistorySessions is only ever raised.
    ''' </summary>
    Public Sub MergeHistory(history As IEnumerable(Of RtiBar), sessions As Integer)

        SyncLock _lock
            For Each hbar In history.OrderBy(Function(b) b.Start)
                If hbar Is Nothing OrElse Not Keep(hbar) Then Continue For
                ' The incoming bar objects themselves are modified and then stored, not copied.
                hbar.IsForming = False
                If _forming IsNot Nothing AndAlso hbar.Start >= _forming.Start Then Continue For
                InsertOrReplaceLocked(hbar, preferExisting:=False)
            Next
            HistoryStatus = RtiHistoryStatus.Loaded
            HistorySessions = Math.Max(HistorySessions, sessions)
            HistoryLoadedUtc = Date.UtcNow
            HistoryError = Nothing
            Dirty = True
            Bump()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns -1 when the fetch can't be used, otherwise the count of bars merged. With replace it
    ''' rewrites the day up to cut from the fetch; without it, it only checks that stored bars agree
    ''' before advancing the watermark, then returns 0.
    ''' </summary>
    Public Function MergeSettled(history As List(Of RtiBar), fetchMinute As Date, cut As Date,
                                 replace As Boolean, ByRef dropped As Integer) As Integer
        dropped = 0
        Dim day As Date = fetchMinute.Date
        ' The watermark can never pass the minute the fetch was taken.
        If cut > fetchMinute Then cut = fetchMinute

        ' Candidates are kept bars from fetchMinute's calendar day that start before fetchMinute.
        Dim candidates As List(Of RtiBar) = history.Where(Function(b) b IsNot Nothing AndAlso b.Start >= day AndAlso b.Start < fetchMinute AndAlso Keep(b)).ToList()
        ' A fetch without at least one regular-session bar that has volume before cut is treated
        ' as unusable.
        If Not candidates.Any(Function(b) b.Session = RtiSession.Regular AndAlso b.Volume > 0 AndAlso b.Start < cut) Then Return -1

        Dim starts As New HashSet(Of Date)(candidates.Select(Function(b) b.Start))
        ' Removal below is limited to maxStart so stored bars after the fetched range survive.
        Dim maxStart As Date = candidates.Max(Function(b) b.Start)
        Dim merged As Integer = 0

        SyncLock _lock
            If replace Then
                If _forming IsNot Nothing AndAlso _forming.Start < fetchMinute Then SealFormingLocked()
                ' Stored bars missing from the fetch are removed, e.g. stored 10:00, 10:01, 10:02
                ' against fetched 10:00 and 10:02 with cut 10:05 removes 10:01 and sets dropped to
                ' 1.
                dropped = _bars.RemoveAll(Function(b) b.Start >= day AndAlso b.Start < cut AndAlso b.Start <= maxStart AndAlso Not starts.Contains(b.Start))
                For Each s In candidates
                    ' Zero-volume and at-or-after-cut bars are not inserted, yet their minutes are
                    ' still in starts, so stored bars at those minutes are not removed.
                    If s.Start >= cut OrElse s.Volume <= 0 Then Continue For
                    s.FromHistory = True
                    s.IsForming = False
                    InsertOrReplaceLocked(s, preferExisting:=False)
                    merged += 1
                Next
                ' Pulls the watermark back to the first stored bar after the fetched range, e.g.
                ' maxStart 10:02, a stored 10:03 and cut 10:05 give cut 10:03.
                Dim firstAfter As RtiBar = _bars.FirstOrDefault(Function(b) b.Start > maxStart AndAlso b.Start < cut)
                If firstAfter IsNot Nothing Then cut = firstAfter.Start
                Dirty = True
                Bump()
            ElseIf candidates.Any(Function(b) b.Start < cut AndAlso b.Volume <= 0) OrElse
                   _bars.Any(Function(b) b.Start >= day AndAlso b.Start < cut AndAlso Not starts.Contains(b.Start)) Then
                Return -1
            End If
            ' The watermark only advances, including on the validation-only path.
            If cut > _settledBefore Then _settledBefore = cut
        End SyncLock
        Return merged
    End Function


    Public ReadOnly Property SettledBefore As Date
        Get
            SyncLock _lock
                Return _settledBefore
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Grants a reconcile slot when the day's budget and spacing allow; commit False only probes
    ''' without consuming it. On first use _lastReconcileUtc is Date.MinValue, so the spacing check
    ''' passes.
    ''' </summary>
    Public Function TryReconcileSlot(nowUtc As Date, day As Date, maxPerDay As Integer,
                                     spacingSeconds As Integer, commit As Boolean) As Boolean
        SyncLock _lock

            If _reconcileDay <> day Then
                _reconcileDay = day
                _reconcileCalls = 0
            End If
            If _reconcileCalls >= maxPerDay Then Return False
            If (nowUtc - _lastReconcileUtc).TotalSeconds < spacingSeconds Then Return False
            If Not commit Then Return True
            _reconcileCalls += 1
            _lastReconcileUtc = nowUtc
            Dirty = True
            Return True
        End SyncLock
    End Function

    ''' <summary>
    ''' Any other day reports zero calls, matching how TryReconcileSlot resets its counter.
    ''' </summary>
    Public Function ReconcileCallsOn(day As Date) As Integer
        SyncLock _lock
            Return If(_reconcileDay = day, _reconcileCalls, 0)
        End SyncLock
    End Function

    ''' <summary>
    ''' Raising the count to at least maxPerDay makes TryReconcileSlot refuse for the rest of that
    ''' day.
    ''' </summary>
    Public Sub StopReconcileToday(day As Date, maxPerDay As Integer)
        SyncLock _lock
            _reconcileDay = day
            _reconcileCalls = Math.Max(_reconcileCalls, maxPerDay)
            Dirty = True
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads all three values under one lock so they are consistent with each other.
    ''' </summary>
    Public Sub GetReconcileState(day As Date, ByRef settledBefore As Date, ByRef calls As Integer, ByRef lastUtc As Date)
        SyncLock _lock
            settledBefore = _settledBefore
            calls = If(_reconcileDay = day, _reconcileCalls, 0)
            lastUtc = _lastReconcileUtc
        End SyncLock
    End Sub

    ''' <summary>
    ''' Restores saved state: the watermark is only raised while the counters are overwritten; no
    ''' Dirty or Bump follows.
    ''' </summary>
    Public Sub SetReconcileState(day As Date, settledBefore As Date, calls As Integer, lastUtc As Date)
        SyncLock _lock
            If settledBefore > _settledBefore Then _settledBefore = settledBefore
            _reconcileDay = day
            _reconcileCalls = calls
            _lastReconcileUtc = lastUtc
        End SyncLock
    End Sub

    ''' <summary>
    ''' preferExisting is True only when sealing, so a history bar at the same minute stays; history
    ''' merges always replace.
    ''' </summary>
    Private Sub InsertOrReplaceLocked(bar As RtiBar, preferExisting As Boolean)
        Dim idx As Integer = FindIndexLocked(bar.Start)
        If idx >= 0 Then
            If preferExisting AndAlso _bars(idx).FromHistory Then Exit Sub
            _bars(idx) = bar
        Else
            _bars.Insert(Not idx, bar) ' Not idx is the insertion point
        End If
    End Sub

    ''' <summary>
    ''' Binary search on Start; when absent it returns the bitwise complement of the insertion
    ''' point, e.g. bars 09:30 and 09:32 searched for 09:31 end with lo 1 and return -2.
    ''' </summary>
    Private Function FindIndexLocked(start As Date) As Integer
        Dim lo As Integer = 0, hi As Integer = _bars.Count - 1
        While lo <= hi
            Dim mid = (lo + hi) \ 2
            Dim c = _bars(mid).Start.CompareTo(start)
            If c = 0 Then Return mid
            If c < 0 Then lo = mid + 1 Else hi = mid - 1
        End While
        Return Not lo ' not found -> insertion point
    End Function


    ''' <summary>
    ''' The front scan relies on ascending order; the forming bar is never trimmed.
    ''' </summary>
    Public Sub TrimBefore(cutoffEastern As Date)
        SyncLock _lock
            Dim i As Integer = 0
            While i < _bars.Count AndAlso _bars(i).Start < cutoffEastern
                i += 1
            End While
            If i > 0 Then
                ' Only bars strictly before the retention cutoff are dropped;
                ' all bars within retention are kept.
                _bars.RemoveRange(0, i)
                Dirty = True
                Bump()
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Clones each sealed bar so callers can't alter stored ones; the forming bar is not included.
    ''' </summary>
    Public Function SnapshotSealed() As RtiBar()
        SyncLock _lock
            Return _bars.Select(Function(b) b.Clone()).ToArray()
        End SyncLock
    End Function

    Public ReadOnly Property SealedCount As Integer
        Get
            SyncLock _lock
                Return _bars.Count
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property EarliestStart As Date?
        Get
            SyncLock _lock
                If _bars.Count = 0 Then Return Nothing
                Return _bars(0).Start
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Unlike EarliestStart and SealedCount, this includes the forming bar.
    ''' </summary>
    Public ReadOnly Property LatestStart As Date?
        Get
            SyncLock _lock
                If _forming IsNot Nothing Then Return _forming.Start
                If _bars.Count = 0 Then Return Nothing
                Return _bars(_bars.Count - 1).Start
            End SyncLock
        End Get
    End Property


    ''' <summary>
    ''' Repeated calls with the same key and version return the same cached array instance.
    ''' </summary>
    Public Function GetBars(intervalMinutes As Integer, regularOnly As Boolean, includeForming As Boolean) As RtiBar()
        ' Intervals below one minute are treated as one minute.
        If intervalMinutes < 1 Then intervalMinutes = 1

        SyncLock _lock
            Dim cacheKey = intervalMinutes.ToString() & "|" & regularOnly.ToString() & "|" & includeForming.ToString()
            Dim cacheHit As DerivedSeries = Nothing

            If _derived.TryGetValue(cacheKey, cacheHit) AndAlso cacheHit.Version = _version Then
                Return cacheHit.Bars
            End If

            Dim source As New List(Of RtiBar)(_bars.Count + 1)
            For Each b In _bars
                If Not regularOnly OrElse b.Session = RtiSession.Regular Then source.Add(b)
            Next
            If includeForming AndAlso _forming IsNot Nothing AndAlso (Not regularOnly OrElse _forming.Session = RtiSession.Regular) Then
                ' The forming bar is cloned so the cached result is not the live instance.
                source.Add(_forming.Clone())
            End If

            ' Native 1-minute: returned as is (already Eastern-calendar minute aligned,
            ' and session-classified at insert time).
            If intervalMinutes = 1 Then
                Dim nativeBars = source.Select(Function(b)
                                                   If b.IsForming Then Return b
                                                   Return b
                                               End Function).ToArray()

                _derived(cacheKey) = New DerivedSeries With {.Version = _version, .Bars = nativeBars}
                Return nativeBars
            End If

            ' Coarser than 1-minute: fold on the fly. Bucket attributes are
            ' recomputed from the 1-minute source:

            ' Single left-to-right pass: bars arrive in ascending Start order so a run of
            ' equal bucket-start keys is folded into one bar with OHLC min/max, latest close,
            ' summed volume, latest non-zero vwap. Volume is already per-minute increments,
            ' so summing is correct (no cumulative-volume subtraction).
            Dim folded As New List(Of RtiBar)
            Dim cur As RtiBar = Nothing
            For Each b In source
                Dim bucketStart As Date = RtiTime.BucketStart(b.Start, intervalMinutes)
                If cur IsNot Nothing AndAlso cur.Start = bucketStart Then
                    If b.High > cur.High Then cur.High = b.High
                    If b.Low < cur.Low Then cur.Low = b.Low
                    cur.Close = b.Close
                    cur.Volume += b.Volume
                    If b.Vwap > 0 Then cur.Vwap = b.Vwap
                    ' A bucket is forming if any of its minutes is, and from history only if all
                    ' of them are.
                    cur.IsForming = cur.IsForming OrElse b.IsForming
                    cur.FromHistory = cur.FromHistory AndAlso b.FromHistory
                Else
                    ' The bucket's first minute is cloned and restamped to the bucket start; later
                    ' minutes in the same bucket fold into that clone.
                    cur = b.Clone()
                    cur.Start = bucketStart
                    folded.Add(cur)
                End If
            Next

            ' The last folded bucket is "currently forming" only when its bucket end lies
            ' in the future.
            Dim formingByClock As Boolean = False
            If folded.Count > 0 Then
                Dim last = folded(folded.Count - 1)
                ' A result whose forming flag comes from the clock is not cached, since no Bump
                ' marks the end of the bucket.
                If last.Start.AddMinutes(intervalMinutes) > RtiTime.NowEastern() Then
                    last.IsForming = True
                    formingByClock = True
                End If
            End If

            Dim derivedBars = folded.ToArray()
            If Not formingByClock Then _derived(cacheKey) = New DerivedSeries With {.Version = _version, .Bars = derivedBars}
            Return derivedBars
        End SyncLock
    End Function

    ''' <summary>
    ''' The forming bar comes back as a clone, a sealed bar as the stored instance, and Nothing when
    ''' the minute is absent.
    ''' </summary>
    Public Function GetMinuteBar(startEastern As Date) As RtiBar
        SyncLock _lock
            If _forming IsNot Nothing AndAlso _forming.Start = startEastern Then Return _forming.Clone()
            Dim idx = FindIndexLocked(startEastern)
            If idx >= 0 Then Return _bars(idx)
            Return Nothing
        End SyncLock
    End Function

    ''' <summary>
    ''' Counts calendar-date changes across the sorted sealed bars, so each distinct date counts
    ''' once; the forming bar is excluded.
    ''' </summary>
    Public ReadOnly Property SessionsPresent As Integer
        Get
            SyncLock _lock
                If _bars.Count = 0 Then Return 0
                Dim count As Integer = 1
                Dim prevDay = _bars(0).Start.Date
                For Each b In _bars
                    If b.Start.Date <> prevDay Then
                        count += 1
                        prevDay = b.Start.Date
                    End If
                Next
                Return count
            End SyncLock
        End Get
    End Property
End Class

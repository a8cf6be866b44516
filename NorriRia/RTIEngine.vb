Imports System.Globalization

''' <summary>
''' Module that turns topic strings into cell values. Every path returns a value or an
''' "#N/A"/"#ERR:" string rather than throwing, except where a helper it calls throws.
''' </summary>
Public Module RtiEngine
    '--- Public API ------------------------------------------------------

    Public Const NotAvailable As String = "#N/A"
    Public Const MaxLookback As Integer = 200

    ''' Supported indicator kinds.
    Public ReadOnly IndicatorKinds As String() = {"sma", "ema", "rsi", "macd", "bbands", "atr", "stoch", "adx", "vwap", "obv", "mfi", "ad"}

    ''' This period, used when no explicit lookback is given.
    Public Function DefaultLookback(kind As String) As Integer
        ' Any kind not listed, including "macd", gets 50.
        Select Case kind
            Case "rsi", "sma", "ema", "bbands" : Return 20
            Case "atr", "stoch", "adx", "mfi" : Return 14
            Case "macd" : Return 50
            Case Else : Return 50
        End Select
    End Function

    ''' Intraday sessions to hold for a resolve.
    Public Function SessionsNeeded(kind As String, interval As Integer, lookback As Integer,
                                   Optional indexBack As Integer = 0) As Integer
        Dim barsNeeded As Integer
        If IndicatorKinds.Contains(kind) Then
            ' Indicator kinds need their warm-up bars plus a margin of five.
            barsNeeded = RtiIndicators.BarsRequired(kind, lookback) + 5
        Else
            ' Field, time and change kinds need the lookback plus one bar to compare against.
            barsNeeded = Math.Max(lookback, 1) + 1
        End If
        barsNeeded += Math.Max(0, indexBack)
        ' Long keeps the bar count times the interval from overflowing before it is divided into
        ' sessions.
        Dim naturalBars As Long = CLng(barsNeeded) * Math.Max(1, interval)
        ' 390 is the number of minutes in the 09:30-16:00 regular session. The +1 covers a partly
        ' traded session. Example: 21 bars at 5 minutes is 105 minutes, Ceiling(105 / 390) + 1 = 2
        ' sessions, then clamped to DefaultSessions..MaxSessions.
        Dim sessions As Integer = CInt(Math.Ceiling(naturalBars / 390.0)) + 1
        Return Math.Max(RtiBarStore.DefaultSessions, Math.Min(RtiBarStore.MaxSessions, sessions))
    End Function

    ''' How many bars back an index spec reaches: a positive whole number is
    ''' its own depth, anything else (current bar, "T<min>") is 0.
    Public Function IndexDepth(indexSpec As String) As Integer
        Dim n As Integer
        ' Zero, negative or non-numeric specs give depth 0.
        If Integer.TryParse((If(indexSpec, "")).Trim, NumberStyles.Integer,
                            CultureInfo.InvariantCulture, n) AndAlso n > 0 Then Return n
        Return 0
    End Function

    ' Forget drops every cached-value (memo) entry for a symbol, so the memo
    ' cannot retain bar arrays for a symbol the store has released.
    Public Sub Forget(symbol As String)
        Dim prefix = RtiBarStore.Normalize(symbol) & "|"
        ' ToArray snapshots the matching keys before any are removed. The trailing "|" in the
        ' prefix stops symbol "AB" from also clearing "ABC".
        For Each k In _memo.Keys.Where(Function(key) key.StartsWith(prefix, StringComparison.Ordinal)).ToArray()
            Dim oldMemo As Memo = Nothing
            _memo.TryRemove(k, oldMemo)
        Next
    End Sub

    ''' Canonical topic for an indicator formula; clients subscribe to it and
    ''' recalculate when their topic is republished.
    Public Function BuildTopic(kind As String, symbol As String, lookback As Integer, interval As Integer, field As String,
                               component As String, indexSpec As String) As String
        ' Resolve splits this string on "#" and the field part on "|". An argument containing
        ' either character shifts the fields that follow it.
        Return String.Join("#", kind, symbol, lookback.ToString(CultureInfo.InvariantCulture),
                           interval.ToString(CultureInfo.InvariantCulture), field & "|" & component,
                           indexSpec)
    End Function

    ''' Recalculates an indicator topic from its republished bars; never
    ''' throws. During warm-up returns "#N/A" rather than a partial value or
    ''' an error so a computed cell degrades exactly like a live cell.
    Public Function Resolve(topic As String) As Object
        Dim f = (If(topic, "")).Split("#"c)
        ' A topic with fewer than six "#" fields cannot be resolved.
        If f.Length < 6 Then Return NotAvailable

        Dim kind = f(0).ToLowerInvariant()
        Dim symbol = RtiBarStore.Normalize(f(1))
        Dim lookback, interval As Integer
        ' A failed parse leaves 0, which the next two lines replace with a default.
        Integer.TryParse(f(2), NumberStyles.Integer, CultureInfo.InvariantCulture, lookback)
        Integer.TryParse(f(3), NumberStyles.Integer, CultureInfo.InvariantCulture, interval)
        If interval < 1 Then interval = 1
        If lookback < 1 Then lookback = DefaultLookback(kind)
        Dim spec = f(4).Split("|"c)
        Dim fld = spec(0).ToUpperInvariant()
        Dim comp = If(spec.Length > 1, spec(1).ToLowerInvariant(), "")
        ' index spec: "" = current bar, "n" = n bars back, "T<min>" = time-anchored.
        Dim indexSpec = f(5)

        ' Status and option-chain topics are answered before any bar series is touched.
        If kind = "status" Then Return StatusText(symbol, interval, lookback)
        If kind = "strikenext" Then
            KeepAlive(symbol)
            Return RtiOptionChain.Resolve(symbol, spec(0), If(spec.Length > 1, spec(1), ""))
        End If

        ' Holds enough sessions to cover the lookback plus the deepest bar the index spec reaches
        ' back to.
        Dim series = RtiBarStore.Touch(symbol, SessionsNeeded(kind, interval, lookback, IndexDepth(indexSpec)))
        KeepAlive(symbol)
        ' Version is read before the bars. If bars arrive in between, the memo is stored under the
        ' older version and is recomputed on the next resolve.
        Dim version = series.Version
        ' Aggregate the regular-hours bars once: the field/time/change
        ' selection below and the cached indicator computation must share one
        ' bar array so their values line up by index.
        Dim bars = series.GetBars(interval, RtiBarStore.RegularSessionOnly, True)
        If bars.Length = 0 Then Return NotAvailable

        ' Time-anchored index ("T<min>"): before today's slot exists,
        ' return an error saying when it will be available.
        Dim anchorSpec = (If(indexSpec, "")).Trim()
        If anchorSpec.StartsWith("T", StringComparison.OrdinalIgnoreCase) Then
            Dim pm As Integer
            ' A "T" spec that is not numeric skips the pending check; ResolveIndex then returns -1
            ' for it.
            If Integer.TryParse(anchorSpec.Substring(1), NumberStyles.Integer, CultureInfo.InvariantCulture, pm) Then
                If kind <> "time" Then
                    ' Reconcile the slot's close before resolving; a "time"
                    ' resolve needs only the slot's own time.
                    RtiBackfill.ReconcileIfDue(series, pm, interval)
                End If
                Dim pending = PendingTime(bars, pm, interval, RtiTime.NowEastern())
                If pending IsNot Nothing Then Return pending
            End If
        End If

        '  Field / time / change fast paths resolve from the already-held bars, 
        ' without an indicator pass.
        Select Case kind
            Case "field", "time"
                Dim i As Integer = ResolveIndex(bars, indexSpec, interval)
                If i < 0 Then Return NotAvailable
                ' Returns the bar's start time, not a price.
                If kind = "time" Then Return bars(i).Start
                Return FieldValue(bars(i), fld)

            Case "changefrom", "changepctfrom"
                Dim i As Integer = ResolveIndex(bars, indexSpec, interval)
                If i < 0 Then Return NotAvailable
                Dim fromClose As Double = bars(i).Close
                Dim lastClose As Double = bars(bars.Length - 1).Close
                If kind = "changefrom" Then Return lastClose - fromClose
                ' A zero base close would give Infinity or NaN, so it is reported as not
                ' available.
                If fromClose = 0.0 Then Return NotAvailable
                Return (lastClose - fromClose) / fromClose

            ' X minutes ago: "M<min>" or "<min>".
            Case "minago", "changeminago", "changepctminago"
                Dim m = MinutesFromSpec(indexSpec)
                If m < 0 Then Return NotAvailable
                ' Example: at 10:07:30 with m = 5 the target is 10:02, and the value comes from
                ' the latest bar starting at or before 10:02.
                Dim k = IndexAtOrBefore(bars, RtiTime.FloorToMinute(RtiTime.NowEastern()).AddMinutes(-m))
                If k < 0 Then Return NotAvailable
                Dim ago As Double = bars(k).Close
                Dim cur As Double = bars(bars.Length - 1).Close
                If kind = "minago" Then Return ago
                If kind = "changeminago" Then Return cur - ago
                If ago = 0.0 Then Return NotAvailable
                Return (cur - ago) / ago

            Case "highestmin", "lowestmin"
                Dim n = MinutesFromSpec(indexSpec)
                If n < 0 Then Return NotAvailable
                Dim cutoff = RtiTime.FloorToMinute(RtiTime.NowEastern()).AddMinutes(-n)
                ' Only bars that start at or after the cutoff count. With a 5-minute interval and
                ' n = 3, the window can hold a single bar.
                Dim sub_ = bars.Where(Function(b) b.Start >= cutoff).ToArray()
                If sub_.Length = 0 Then Return NotAvailable
                If kind = "highestmin" Then Return sub_.Max(Function(b) b.High)
                Return sub_.Min(Function(b) b.Low)

            Case Else
                If Not IndicatorKinds.Contains(kind) Then
                    Return "#ERR:Indicator '" & kind & "' is not supported"
                End If
                ' Lookbacks beyond the cap are clamped.
                If lookback > MaxLookback Then lookback = MaxLookback

                Dim idx As Integer = ResolveIndex(bars, indexSpec, interval)
                If idx < 0 Then Return NotAvailable

                Dim outArr = ComputeMemoized(series, version, kind, interval, lookback, fld, comp, bars)
                ' An indicator output shorter than the bar array has no value at this index.
                If idx >= outArr.Length Then Return NotAvailable

                Dim v As Double = outArr(idx)
                ' Warm-up positions hold NaN, which shows as "#N/A" rather than as a number.
                If Double.IsNaN(v) OrElse Double.IsInfinity(v) Then Return NotAvailable
                Return v
        End Select
    End Function

    '--- Memoization -----------------------------------------------------
    ' One pass per (series version, indicator key) serves every formula
    ' sharing the key. Keyed by symbol, interval, session filter, kind,
    ' lookback, field and component.
    Private Class Memo
        ''' <summary>
        ''' Values is valid only for the series version it was computed from.
        ''' </summary>
        Public Version As Long
        Public Values As Double()
    End Class

    Private ReadOnly _memo As New System.Collections.Concurrent.ConcurrentDictionary(Of String, Memo)(StringComparer.Ordinal)

    Private Function ComputeMemoized(series As RtiSymbolSeries, version As Long, kind As String, interval As Integer, lookback As Integer,
                                     field As String, component As String, bars As RtiBar()) As Double()
        ' The key starts with the symbol and "|", so Forget's prefix match finds it.
        ' RegularSessionOnly is part of the key, so changing the session filter never reuses
        ' values.
        Dim key = String.Join("|", series.Symbol, interval, RtiBarStore.RegularSessionOnly, kind, lookback, field, component)
        Dim cached As Memo = Nothing
        ' Length is checked as well as version, so a differently sized bar array is never served
        ' values computed for another.
        If _memo.TryGetValue(key, cached) AndAlso cached.Version = version AndAlso cached.Values.Length = bars.Length Then
            Return cached.Values
        End If
        Dim outArr = RtiIndicators.Compute(kind, bars, lookback, field, component)

        ' Concurrent resolves may both compute the values; the last write wins, and both results
        ' come from the same inputs.
        _memo(key) = New Memo With {.Version = version, .Values = outArr}
        Return outArr
    End Function

    '--- Internals -------------------------------------------------------

    ''' Keeps QuoteMedia's inactivity drop from retiring streams RTI still shows.
    Private Sub KeepAlive(symbol As String)
        Try
            ' Errors are swallowed so a failed keep-alive request never fails a resolve.
            If publicvars.QuoteMedia IsNot Nothing Then publicvars.QuoteMedia.SubmitRequest(symbol)
        Catch
        End Try
    End Sub

    Public Function FieldValue(bar As RtiBar, field As String) As Object
        Select Case field
            Case "OPEN" : Return bar.Open
            Case "HIGH" : Return bar.High
            Case "LOW" : Return bar.Low
            Case "VOLUME" : Return bar.Volume
            ' A VWAP of zero or less means the bar carries no VWAP.
            Case "VWAP" : If bar.Vwap > 0.0 Then Return bar.Vwap Else Return NotAvailable
            Case "TIME" : Return bar.Start
            ' Any field name not listed falls back to the close.
            Case Else : Return bar.Close   ' CLOSE or unknown
        End Select
    End Function

    ''' Index of the bar an index spec points at.
    ''' Returns -1 for "not available".
    Public Function ResolveIndex(bars As RtiBar(), spec As String, interval As Integer) As Integer
        If bars.Length = 0 Then Return -1
        Dim idx = (If(spec, "")).Trim()
        If idx = "" Then idx = "0"
        ' Time anchored: "T<min>".
        If idx.StartsWith("T", StringComparison.OrdinalIgnoreCase) Then
            Dim minute As Integer
            If Not Integer.TryParse(idx.Substring(1), NumberStyles.Integer, CultureInfo.InvariantCulture, minute) Then Return -1
            ' The session's interval-aligned slot time, scanning back from
            ' the tail for the matching slot.
            Dim slotTime = RtiTime.BucketStart(SessionDateFor(bars, RtiTime.NowEastern()).AddMinutes(minute), interval)
            For i = bars.Length - 1 To 0 Step -1
                If bars(i).Start = slotTime Then Return i
                ' The early exit relies on bars being in ascending start order.
                If bars(i).Start < slotTime Then Exit For  ' slot not recorded
            Next
            Return -1  ' today's slot is not known yet
        End If

        Dim n As Integer
        If Not Integer.TryParse(idx, NumberStyles.Integer, CultureInfo.InvariantCulture, n) OrElse n < 0 Then Return -1
        ' index = position in the column: last = 0, last-1 = 1, last-2 = 2 ...
        Dim r = bars.Length - 1 - n
        If r < 0 Then Return -1
        Return r
    End Function

    ''' The session date a new slot resolves against: today once today's
    ''' regular session is under way, else the latest recorded session
    ''' (covering overnight, weekends, holidays).
    Public Function SessionDateFor(bars As RtiBar(), nowEastern As DateTime) As DateTime
        Dim today As DateTime = nowEastern.Date
        ' Only a weekday during regular hours counts as an open session. Any other time resolves
        ' against the last recorded session date.
        Dim todayOpen As Boolean = today.DayOfWeek <> DayOfWeek.Saturday AndAlso
            today.DayOfWeek <> DayOfWeek.Sunday AndAlso
            RtiTime.SessionOf(nowEastern) = RtiSession.Regular
        If todayOpen Then Return today
        If bars Is Nothing OrElse bars.Length = 0 Then Return today
        Dim last As DateTime = bars(bars.Length - 1).Start.Date
        ' Bars dated today or later keep the session at today.
        If last >= today Then Return today
        Return last
    End Function

    ''' Returns an "#ERR:Available from HH:mm ET" message while today's
    ''' time-anchored slot still lies in the future, else Nothing.
    Public Function PendingTime(bars As RtiBar(), minuteOfDay As Integer, interval As Integer,
                                nowEastern As DateTime) As String
        Dim session As DateTime = SessionDateFor(bars, nowEastern)
        ' A past session's slot is either recorded or never will be, so there is nothing to wait
        ' for.
        If session <> nowEastern.Date Then Return Nothing  ' a final session's slot, present
        Dim dataTime As DateTime = RtiTime.BucketStart(session.AddMinutes(minuteOfDay), interval)
        If dataTime <= nowEastern Then Return Nothing  ' already trading
        Return "#ERR:Available from " & dataTime.ToString("HH:mm", CultureInfo.InvariantCulture) & " ET"
    End Function

    Private Function MinutesFromSpec(spec As String) As Integer
        Dim s = (If(spec, "")).Trim()
        If s.StartsWith("M", StringComparison.OrdinalIgnoreCase) Then s = s.Substring(1)
        Dim n As Integer
        ' Negative or non-numeric values give -1, which callers report as "#N/A".
        If Integer.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, n) AndAlso n >= 0 Then Return n
        Return -1
    End Function

    ''' <summary>
    ''' Assumes ascending start order and returns the last bar at or before the time.
    ''' </summary>
    Private Function IndexAtOrBefore(bars As RtiBar(), eastern As DateTime) As Integer
        For i = bars.Length - 1 To 0 Step -1
            If bars(i).Start <= eastern Then Return i
        Next
        Return -1
    End Function

    ''' Diagnostic for cells or topics that stay #N/A.
    Public Function StatusText(symbol As String, interval As Integer, lookback As Integer) As String
        ' The whole report is wrapped so a diagnostic cell shows the error text instead of
        ' failing.
        Try
            Dim qm = publicvars.QuoteMedia
            If qm Is Nothing OrElse Not qm.IsActive Then _
                Return "QuoteMedia is not configured: Settings > Data Subscriptions > QuoteMedia"
            Dim chainReport As String = RtiOptionChain.Describe(symbol)
            Dim chainSeries As RtiSymbolSeries = Nothing
            ' A chain symbol without its own series reports the chain state alone.
            Dim chainOnly As Boolean = chainReport IsNot Nothing AndAlso
               Not RtiBarStore.TryGet(symbol, chainSeries)
            KeepAlive(symbol)
            ' Ask the stream for the symbol's current state.
            Dim streamState = ""
            Try
                Select Case qm.GetRtdSymbolStatus(symbol)
                    Case SymbolStatus.Invalid
                        streamState = "symbol rejected by QuoteMedia (check the ticker)"
                    Case SymbolStatus.Rejected
                        streamState = "QuoteMedia symbol limit exceeded"
                    Case SymbolStatus.Online
                        streamState = "streaming"
                    Case Else : streamState = "not streaming yet"
                End Select
            Catch
            End Try

            Dim et = RtiTime.NowEastern()
            Dim marketOpen = (RtiTime.SessionOf(et) = RtiSession.Regular AndAlso et.DayOfWeek <> DayOfWeek.Saturday AndAlso et.DayOfWeek <> DayOfWeek.Sunday)
            Dim marketStatus = If(marketOpen, "market open", "market closed (regular session 09:30-16:00 ET)")

            If chainOnly Then Return streamState & " | " & marketStatus & " | " & chainReport
            ' Status has no indicator kind of its own, so it sizes the history and judges
            ' readiness by the "sma" requirement for the lookback.
            Dim series = RtiBarStore.Touch(symbol, SessionsNeeded("sma", interval, lookback, 0))

            Dim bars = series.GetBars(interval, RtiBarStore.RegularSessionOnly, True)

            ' Intraday history arrives async from QuoteMedia; the subscription
            ' alone does not mean history exists yet, and last-trade status is
            ' reported separately from history.
            Dim historyText As String
            Select Case series.HistoryStatus
                Case RtiHistoryStatus.Loaded : historyText = "history loaded " & series.HistoryLoadedUtc.ToLocalTime().ToString("HH:mm") & " (" & series.HistorySessions & " sessions)"
                Case RtiHistoryStatus.Loading : historyText = "loading history from QuoteMedia..."
                Case RtiHistoryStatus.Failed : historyText = "history unavailable (" & series.HistoryError & "); live bars only"
                Case Else : historyText = "history not requested"
            End Select

            Dim tradeText As String
            ' Date.MinValue marks that no live trade has arrived yet.
            If series.LastTradeUtc = Date.MinValue Then
                tradeText = "no live trade yet"
                ' During regular hours, no trade minutes after the history
                ' loaded suggests the feed has stalled.
                If marketOpen AndAlso series.HistoryStatus = RtiHistoryStatus.Loaded AndAlso (DateTime.UtcNow - series.HistoryLoadedUtc).TotalMinutes >= 3 Then
                    tradeText &= " (stream may be stalled)"
                End If
            Else
                Dim ago = (DateTime.UtcNow - series.LastTradeUtc).TotalMinutes
                tradeText = "last trade " & series.LastTradeUtc.ToLocalTime().ToString("HH:mm:ss")
                ' Five or more quiet minutes during regular hours is flagged as a possible stall.
                If marketOpen AndAlso ago >= 5 Then tradeText &= " (no trades for " & CInt(ago) & " min; stream may be stalled)"
            End If

            Dim need = RtiIndicators.BarsRequired("sma", lookback)
            Dim ready = If(bars.Length >= need, "OK", "waiting: " & bars.Length & " of " & need & " bars")
            ' bars(0) is read only when at least one bar exists.
            Dim barsText = If(bars.Length = 0, "no bars", bars.Length & " x " & interval & "-min bars from " & bars(0).Start.ToString("MM-dd HH:mm") & " to " & bars(bars.Length - 1).Start.ToString("MM-dd HH:mm") & " ET")

            Return ready & " | " & barsText & " | " & historyText & " | " & streamState & ", " & tradeText & " | " & marketStatus & If(chainReport Is Nothing, "", " | " & chainReport)
        Catch ex As Exception
            Return "status error: " & ex.Message
        End Try
    End Function

End Module

Imports System.Collections.Concurrent
Imports System.Timers

''' <summary>
''' Central registry and lifecycle owner for all RTI built minute series.
''' Quotes handed to OnPriceData are merged into the symbol's series; the
''' store also maintains idle eviction, periodic saves, and the on-demand
''' history backfill.
''' </summary>
Public Module RtiBarStore
    ''' <summary>
    ''' Single process-wide clock; Start returns early when it already exists, so repeated calls
    ''' never add a second Elapsed handler.
    ''' </summary>
    Private _timer As System.Timers.Timer
    Private ReadOnly _series As New ConcurrentDictionary(Of String, RtiSymbolSeries)(StringComparer.OrdinalIgnoreCase)
    Private _lastSaveUtc As DateTime = DateTime.MinValue
    Private _lastRetryUtc As DateTime = DateTime.MinValue
    Public IdleEvictMinutes As Integer = 60
    Public DefaultSessions As Integer = 3
    Public MaxSessions As Integer = 15
    Public SaveIntervalMinutes As Integer = 10
    Public RegularSessionOnly As Boolean = True

    Public Sub Start()
        If _timer IsNot Nothing Then Return
        Try
            _timer = New System.Timers.Timer(15000) With {.AutoReset = True}
            AddHandler _timer.Elapsed, AddressOf OnTimer
            _timer.Start()
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiBarStore.Start")
        End Try
    End Sub

    Public Sub Shutdown()
        Try
            If _timer IsNot Nothing Then
                ' Stopping the timer first keeps new ticks from starting during the final flush.
                _timer.Stop()
                _timer.Dispose()
                _timer = Nothing
            End If
            For Each series In _series.Values
                If series.Dirty Then RtiDisk.Save(series)
            Next
            RtiOptionChain.SaveAll()
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiBarStore.Shutdown")
        End Try
    End Sub

    Public Function Normalize(symbol As String) As String
        Return (If(symbol, "")).Trim().ToUpperInvariant()
    End Function

    Public ReadOnly Property SeriesCount As Integer
        Get
            Return _series.Count
        End Get
    End Property

    ''' <summary>
    ''' Get or create the series and, when cold, fire a history backfill.
    ''' </summary>
    Public Function Touch(symbol As String, sessionsNeeded As Integer) As RtiSymbolSeries
        Dim key = Normalize(symbol)
        Dim series = _series.GetOrAdd(key, Function(k) CreateSeries(k))
        series.LastReferencedUtc = DateTime.UtcNow

        ' Clamps the request between DefaultSessions and MaxSessions, e.g. with 3 and 15, a
        ' request of 1 becomes 3 and a request of 20 becomes 15.
        Dim sessions = Math.Min(MaxSessions, Math.Max(DefaultSessions, sessionsNeeded))
        ' Failed is retried on every Touch; statuses not listed here fall through without a new
        ' request.
        Select Case series.HistoryStatus
            Case RtiHistoryStatus.NotRequested
                RtiBackfill.Request(key, sessions)
            Case RtiHistoryStatus.Loaded
                ' A loaded series is re-requested only when a caller now needs more sessions than
                ' it holds.
                If series.HistorySessions < sessions Then RtiBackfill.Request(key, sessions)
            Case RtiHistoryStatus.Failed
                RtiBackfill.Request(key, sessions)
        End Select
        Return series
    End Function

    Public Function TryGet(symbol As String, ByRef series As RtiSymbolSeries) As Boolean
        Return _series.TryGetValue(Normalize(symbol), series)
    End Function

    Private Function CreateSeries(key As String) As RtiSymbolSeries
        Return New RtiSymbolSeries(key)
    End Function

    ''' <summary>
    ''' Feed one trade quote into the symbol's minute series. Quotes for
    ''' symbols that have no series yet are ignored: Touch is deliberately
    ''' NOT called here, so only the callers that touch a symbol materialize
    ''' its series and trigger a backfill.
    ''' </summary>
    Public Sub OnPriceData(symbol As String, timestamp As Object, lastTradeTime As Object, last As Object, lastTradeSize As Object, accumulatedVolume As Object, vwap As Object)
        Try
            Dim series As RtiSymbolSeries = Nothing
            ' Only an existing series is fed; quotes for untouched symbols are dropped here.
            If Not _series.TryGetValue(Normalize(symbol), series) Then Return

            Dim price = ToNullableDouble(last)
            If Not price.HasValue Then Return

            Dim tsUnix = ToNullableLong(lastTradeTime)
            ' The trade time is preferred, then the quote timestamp, and the local Eastern clock
            ' only when neither converts.
            If Not tsUnix.HasValue Then tsUnix = ToNullableLong(timestamp)
            Dim eastern = If(tsUnix.HasValue, RtiTime.UnixToEastern(tsUnix.Value), RtiTime.NowEastern())

            series.ApplyTrade(eastern, price.Value,
                ToNullableDouble(lastTradeSize), ToNullableDouble(accumulatedVolume), ToNullableDouble(vwap))
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiBarStore.OnPriceData")
        End Try
    End Sub

    Public Function ToNullableDouble(value As Object) As Double?
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
        Try
            Dim r = Convert.ToDouble(value, System.Globalization.CultureInfo.InvariantCulture)
            ' NaN and infinities count as missing, so they never reach a bar.
            If Double.IsNaN(r) OrElse Double.IsInfinity(r) Then Return Nothing
            Return r
        Catch
            Return Nothing
        End Try
    End Function

    Public Function ToNullableLong(value As Object) As Long?
        If value Is Nothing OrElse TypeOf value Is DBNull Then Return Nothing
        Try
            ' Overflowing or unconvertible values come back as Nothing rather than throwing.
            Return Convert.ToInt64(value, System.Globalization.CultureInfo.InvariantCulture)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The one periodic clock: every 15 seconds it ages finished minutes
    ''' into sealed bars, evicts cold series, trims bars older than the
    ''' session window, sweeps the option chain store, and every
    ''' SaveIntervalMinutes flushes dirty series to disk.
    ''' </summary>
    Private Sub OnTimer(sender As Object, e As ElapsedEventArgs)
        Try
            Dim eastern = RtiTime.NowEastern()
            Dim utcNow = DateTime.UtcNow
            Dim trimBefore = RtiTime.TradingDaysBack(eastern.Date, MaxSessions)
            ' Decided once per tick so every series in this pass shares the same save decision;
            ' MinValue makes the first tick save.
            Dim doSave = (utcNow - _lastSaveUtc).TotalMinutes >= SaveIntervalMinutes

            ' Loops over a snapshot so TryRemove inside the loop does not disturb the enumeration.
            For Each kv In _series.ToArray()
                Dim series = kv.Value
                ' Sealing runs before eviction so a finished minute is part of what gets saved on
                ' removal.
                series.SealIfElapsed(eastern)

                If (utcNow - series.LastReferencedUtc).TotalMinutes > IdleEvictMinutes Then
                    Dim removed As RtiSymbolSeries = Nothing
                    If _series.TryRemove(kv.Key, removed) Then
                        ' Dirty bars are written before the series is dropped, since nothing else
                        ' holds them after removal.
                        If removed.Dirty Then RtiDisk.Save(removed)
                        RtiEngine.Forget(kv.Key)
                    End If
                    ' An evicted series skips trimming and the periodic save.
                    Continue For
                End If

                series.TrimBefore(trimBefore)
                If doSave AndAlso series.Dirty Then RtiDisk.Save(series)
            Next

            ' The option chain store is swept on the same 15-second tick.
            RtiOptionChain.Sweep(utcNow, IdleEvictMinutes, doSave)

            ' Set only after the whole pass, so an exception mid-pass leaves the save due again on
            ' the next tick.
            If doSave Then _lastSaveUtc = utcNow
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiBarStore.OnTimer")
        End Try
    End Sub

    Public Function Describe() As String
        Return String.Join("; ", _series.Values.Select(Function(s) s.Symbol & ":" & s.SealedCount & " bars"))
    End Function
End Module

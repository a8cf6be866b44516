Imports System.Globalization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Per-symbol JSON snapshots of the sealed bars so a restart reconstitutes
''' in seconds instead of re-pulling the backfill over the wire. The file is
''' stamped with the Eastern date it was written -- the load is strict: it
''' only helps the same-day restart case, a stale or missing file just means
''' the normal backfill runs. No calendar logic needed. The reconcile state
''' (settledBefore/reconcileCalls/lastReconcileUtc) rides along for the same
''' reason: it is session cache, rebuilt from scratch whenever the stamp
''' check fails.
''' </summary>
Public Module RtiDisk
    Private ReadOnly _fileLock As New Object

    Private Function Folder() As String
        ' Created on every call if absent, so the first Save or Load needs no setup step.
        Dim path = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "NorriRia", "rti")
        If Not System.IO.Directory.Exists(path) Then System.IO.Directory.CreateDirectory(path)
        Return path
    End Function

    Public Function FileFor(symbol As String, Optional suffix As String = "") As String
        ' file name sanitization
        Dim dSymbol = String.Join("_", symbol.Split(System.IO.Path.GetInvalidFileNameChars()))
        Return System.IO.Path.Combine(Folder(), dSymbol & suffix & ".json")
    End Function

    Public Sub Save(series As RtiSymbolSeries)
        Try
            Dim bars = series.SnapshotSealed()
            Dim obj As New JObject()
            obj("symbol") = series.Symbol
            obj("savedUtc") = DateTime.UtcNow.ToString("o", CultureInfo.InvariantCulture)
            obj("savedEasternDate") = RtiTime.NowEastern().ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            obj("sessions") = series.HistorySessions
            obj("historyLoaded") = (series.HistoryStatus = RtiHistoryStatus.Loaded)
            Dim rSettled As DateTime, rCalls As Integer, rStamp As DateTime
            series.GetReconcileState(RtiTime.NowEastern().Date, rSettled, rCalls, rStamp)
            obj("settledBefore") = rSettled.ToString("yyyy-MM-ddTHH:mm", CultureInfo.InvariantCulture)
            obj("reconcileCalls") = rCalls
            obj("lastReconcileUtcTicks") = rStamp.Ticks

            Dim arr As New JArray()
            For Each b In bars
                ' Row layout is positional: start, open, high, low, close, volume, vwap, session,
                ' fromHistory flag; TryLoad reads by the same indexes.
                arr.Add(New JArray(
                    b.Start.ToString("yyyy-MM-ddTHH:mm", CultureInfo.InvariantCulture),
                    b.Open, b.High, b.Low, b.Close, b.Volume, b.Vwap, CInt(b.Session),
                    If(b.FromHistory, 1, 0)))
            Next
            obj("bars") = arr

            ' The same lock guards TryLoad's read, so a load never sees a half-written file from
            ' this process.
            SyncLock _fileLock
                System.IO.File.WriteAllText(FileFor(series.Symbol), obj.ToString(Formatting.None))
            End SyncLock

            ' Cleared only after the write succeeds; a failed save leaves the series dirty for the
            ' next attempt.
            series.Dirty = False
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiDisk.Save " & series.Symbol)
        End Try
    End Sub

    ''' <summary>
    ''' Seed the series with the saved bars if the file exists, parses, and
    ''' was stamped with today's Eastern date. Returns True when history was
    ''' restored, so the caller knows a backfill is already taken care of.
    ''' </summary>
    Public Function TryLoad(series As RtiSymbolSeries, ByRef lastBar As Date?) As Boolean
        lastBar = Nothing
        Dim file = FileFor(series.Symbol)
        If Not System.IO.File.Exists(file) Then Return False
        Dim content As String
        SyncLock _fileLock
            content = System.IO.File.ReadAllText(file)
        End SyncLock

        Dim obj = JObject.Parse(content)
        Dim stamp As String = CStr(obj("savedEasternDate"))
        ' A file from any other Eastern date is ignored and the series is left untouched.
        If stamp <> RtiTime.NowEastern().ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) Then
            Return False
        End If
        ' files written without reconcile state still load fine; the state
        ' is only restored when all three values are present.
        If obj("settledBefore") IsNot Nothing AndAlso obj("reconcileCalls") IsNot Nothing AndAlso obj("lastReconcileUtcTicks") IsNot Nothing Then
            series.SetReconcileState(
                RtiTime.NowEastern().Date,
                Date.ParseExact(CStr(obj("settledBefore")), "yyyy-MM-ddTHH:mm", CultureInfo.InvariantCulture),
                CInt(obj("reconcileCalls")),
                New DateTime(CLng(obj("lastReconcileUtcTicks")), DateTimeKind.Utc))
        End If
        Dim bars As New List(Of RtiBar)
        For Each row As JArray In CType(obj("bars"), JArray)
            Dim st = Date.ParseExact(CStr(row(0)), "yyyy-MM-ddTHH:mm", CultureInfo.InvariantCulture)
            bars.Add(New RtiBar(st, CDbl(row(1)), CDbl(row(2)), CDbl(row(3)), CDbl(row(4)), CDbl(row(5)), CDbl(row(6)), CType(CInt(row(7)), RtiSession)) With {.FromHistory = (CInt(row(8)) = 1)})
        Next
        ' An empty file counts as not restored.
        If bars.Count = 0 Then Return False

        lastBar = bars.Max(Function(b) b.Start)
        Dim historyLoaded = CBool(obj("historyLoaded"))
        ' Bars saved before history finished are merged with zero sessions and the status reset,
        ' so Touch still requests the backfill.
        series.MergeHistory(bars, If(historyLoaded, CInt(obj("sessions")), 0))
        If Not historyLoaded Then series.HistoryStatus = RtiHistoryStatus.NotRequested
        ' What is in memory now matches the file, so there is nothing to write back.
        series.Dirty = False
        Return historyLoaded
    End Function
End Module

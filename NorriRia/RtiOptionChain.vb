Imports System.Collections.Concurrent
Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports Newtonsoft.Json.Linq
Imports QuoteMedia

''' <summary>
''' The option-chain engine behind <c>MX.OPTION</c>: per symbol one Eastern
''' day of expiration ladders, their contracts and strikes, snapshotted to disk
''' so restarts and sibling cells never refetch. Contracts a POA cell reads get
''' a live QuoteMedia quote subscription, and POA values are computed from
''' those live bids.
''' </summary>
Public Module RtiOptionChain

    Private Const PoaUsage As String = "#ERR:Use <percent>_percent_poa_<above|below>_<call|put>"

    Public Const UseServer As String = "#SERVER"

    Private ReadOnly _symbols As New ConcurrentDictionary(Of String, RtiOptionSymbol)(StringComparer.OrdinalIgnoreCase)

    ' How many strikes either side of the anchor strike keep live bid
    ' subscriptions.
    Public LiveBidWindow As Integer = 8

    ' How long a resolved POA value is reused before the ladder is
    ' recomputed: every cell on the same ladder within that time shares one
    ' computation.
    Public PoaMemoMilliseconds As Integer = 1000

    ''' <summary>Returns the symbol's chain entry for the current Eastern day,
    ''' creating it or replacing yesterday's, and stamps it as referenced.</summary>
    Public Function Touch(symbol As String) As RtiOptionSymbol
        Dim sym = RtiBarStore.Normalize(symbol)
        Dim today = RtiTime.NowEastern().Date
        Dim entry = _symbols.GetOrAdd(sym, Function(k) New RtiOptionSymbol With {.Symbol = k, .EasternDate = today})
        ' A registry entry from an earlier Eastern day is replaced wholesale, so yesterday's
        ' ladders and nearest expiration are never served today.
        If entry.EasternDate <> today Then
            entry = New RtiOptionSymbol With {.Symbol = sym, .EasternDate = today}
            _symbols(sym) = entry ' replace yesterday's registry entry
        End If
        ' Sweep drops symbols by this stamp, so every read keeps the symbol resident.
        entry.LastReferencedUtc = DateTime.UtcNow
        Return entry
    End Function

    ''' <summary>Non-creating lookup, for status text — an unreferenced symbol
    ''' must not be conjured just for its label.</summary>
    Public Function TryGet(symbol As String, ByRef entry As RtiOptionSymbol) As Boolean
        Return _symbols.TryGetValue(RtiBarStore.Normalize(symbol), entry)
    End Function

    ''' <summary>
    ''' The engine behind <c>MX.OPTION</c>. <paramref name="numSpec"/> is the
    ''' single argument that decides what comes back: when it ends in
    ''' <c>_percent_poa_&lt;above|below&gt;_&lt;call|put&gt;</c>, the strike
    ''' whose bid-to-strike ratio is nearest the percent from above or below;
    ''' otherwise the strike positions <c>atm</c>, <c>itm_call_n</c>,
    ''' <c>otm_call_n</c>, <c>itm_put_n</c>, <c>otm_put_n</c>, <c>near_x</c>,
    ''' or a signed offset from the at-the-money strike — 0 atm, negatives
    ''' below, positives above. The symbol is touched (ladder fetch scheduled,
    ''' live bids kept live); values come back <c>#N/A</c> while the chain is
    ''' not yet local and <see cref="UseServer"/> once its fetch reported an
    ''' error. <paramref name="expirationSpec"/> is a date or empty for the
    ''' nearest expiration.
    ''' </summary>
    Public Function Resolve(symbol As String, numSpec As String, expirationSpec As String) As Object
        Dim entry = Touch(symbol)
        Dim spec = If(numSpec, "").Trim().ToLowerInvariant()
        ' An empty spec means offset 0, the first strike at or above the price.
        If spec = "" Then spec = "0"
        Dim price = LivePrice(entry.Symbol)
        ' Without a price nothing is fetched or scheduled, not even the nearest expiration.
        If Not price.HasValue Then Return "#N/A"
        Dim expiration As Date
        Dim expText = If(expirationSpec, "").Trim()
        If expText = "" OrElse expText = "0" Then
            Select Case entry.NearestStatus
                Case RtiHistoryStatus.Loaded
                    expiration = entry.NearestExpiration.Value
                Case RtiHistoryStatus.Loading
                    Return If(entry.NearestError Is Nothing, "#N/A", UseServer)
                Case Else
                    ' Any status other than Loaded or Loading, failure included, asks for the
                    ' nearest expiration again on each call.
                    RtiBackfill.RequestExpiry(entry.Symbol, price.Value)
                    Return If(entry.NearestError Is Nothing, "#N/A", UseServer)
            End Select
        Else
            If Not Date.TryParseExact(expText, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, expiration) Then
                Return "#ERR:Expiration must be a date"
            End If
        End If
        Dim ladder = entry.Ladders.GetOrAdd(expiration.Date, Function(d) New RtiLadder With {.Expiration = d})
        If ladder.Status <> RtiHistoryStatus.Loaded Then
            ' A ladder already loading is not requested twice; a failed one is retried on the next
            ' read.
            If ladder.Status <> RtiHistoryStatus.Loading Then RtiBackfill.RequestLadder(entry.Symbol, expiration.Date)
            Return If(ladder.Error Is Nothing, "#N/A", UseServer)
        End If
        ' A ladder that loaded with no contracts is an error rather than #N/A, because waiting
        ' will not change it.
        If ladder.Strikes.Length = 0 Then Return "#ERR:No " & entry.Symbol & " options expire on " & expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
        If Not spec.Contains("percent_poa") Then Return Compute(ladder, spec, price.Value, Nothing)
        ' The POA value is memoized for PoaMemoMilliseconds: same ladder, same
        ' spec → one computation however many cells ask.
        Dim memo As Tuple(Of DateTime, Object) = Nothing
        Dim resolved As Object
        ' The memo is keyed by spec within one ladder, so a price move inside the memo window does
        ' not change the answer.
        If ladder.PoaMemo.TryGetValue(spec, memo) AndAlso (DateTime.UtcNow - memo.Item1).TotalMilliseconds < PoaMemoMilliseconds Then
            resolved = memo.Item2
        Else
            ' Only contracts already in LiveBids read the live feed; on the first call none are,
            ' so the result rests on snapshot bids until KeepBidsLive has subscribed the window.
            resolved = Compute(ladder, spec, price.Value, Function(c) LiveBid(ladder, c))
            ladder.PoaMemo(spec) = Tuple.Create(DateTime.UtcNow, resolved)
        End If
        ' Keep live the bids this cell reads, unless it resolved to an error.
        Dim transient = TypeOf resolved Is String AndAlso CStr(resolved).StartsWith("#ERR:", StringComparison.Ordinal)
        ' An #N/A result still subscribes, anchored on the strike nearest the price, so bids start
        ' streaming even before any strike qualifies; a found strike anchors the window on itself.
        If Not transient Then KeepBidsLive(ladder, spec, If(TypeOf resolved Is Double, CDbl(resolved), Nearest(ladder.Strikes, price.Value)))
        Return resolved
    End Function

    ''' <summary>
    ''' The pure core of <c>MX.OPTION</c>: resolve <paramref name="spec"/> —
    ''' one token of <c>&lt;percent&gt;_percent_poa_&lt;above|below&gt;_&lt;call|put&gt;</c>
    ''' or a strike locator (<c>atm</c>, <c>itm_call_n</c>, <c>otm_call_n</c>,
    ''' <c>itm_put_n</c>, <c>otm_put_n</c>, <c>near_x</c>, or an ATM-relative
    ''' offset) — against the ladder's contracts, with <paramref name="bidOf"/>
    ''' supplying each contract's bid (the snapshot bid when Nothing) and
    ''' <paramref name="price"/> the anchor, so every branch is testable
    ''' without QuoteMedia.
    ''' </summary>
    Public Function Compute(ladder As RtiLadder, spec As String, price As Double, bidOf As Func(Of RtiContract, Double)) As Object
        Dim strikes = ladder.Strikes
        If strikes Is Nothing OrElse strikes.Length = 0 Then Return "#N/A"
        spec = If(spec, "").Trim().ToLowerInvariant()
        If spec.Contains("percent_poa") Then
            Dim pct As Double
            Dim [above] As Boolean
            Dim cp As Char
            If Not TryParsePoa(spec, pct, [above], cp) Then Return PoaUsage
            If bidOf Is Nothing Then bidOf = AddressOf SnapshotBid
            ' Each contract resolves to (strike, bid as a fraction of the
            ' strike); contracts without a bid (NaN) or with a negative one are
            ' skipped.
            Dim candidates = (From c In ladder.Contracts.Values
                              Where c.CallPut = cp AndAlso c.Strike > 0
                              Select New With {.Strike = c.Strike, .Poa = bidOf(c) / c.Strike}).Where(Function(r) Not Double.IsNaN(r.Poa) AndAlso r.Poa >= 0).ToList()
            If [above] Then
                ' Above picks the smallest ratio at or over the target; below takes the largest
                ' strictly under it, so an exact match belongs only to above.
                Dim hit = candidates.Where(Function(r) r.Poa >= pct).OrderBy(Function(r) r.Poa).FirstOrDefault()
                Return If(hit Is Nothing, "#N/A", CObj(hit.Strike))
            Else
                Dim hit = candidates.Where(Function(r) r.Poa < pct).OrderByDescending(Function(r) r.Poa).FirstOrDefault()
                Return If(hit Is Nothing, "#N/A", CObj(hit.Strike))
            End If
        End If
        If spec.StartsWith("near_") Then
            Dim pin As Double
            If Not Double.TryParse(spec.Substring(5), NumberStyles.Float, CultureInfo.InvariantCulture, pin) Then Return "#ERR:Use near_<strike>"
            Return Nearest(strikes, pin)
        End If
        If spec.StartsWith("itm_") OrElse spec.StartsWith("otm_") Then
            Dim parts = spec.Split("_"c)
            Dim n As Integer = 0
            ' A missing index, as in "itm_call", means 0; a non-numeric one gives #N/A.
            If parts.Length >= 3 AndAlso Not Integer.TryParse(parts(2), NumberStyles.Integer, CultureInfo.InvariantCulture, n) Then Return "#N/A"
            ' Anything whose second part does not start with "c" is treated as a put.
            Dim isCall = parts.Length >= 2 AndAlso parts(1).StartsWith("c")
            ' AndAlso binds tighter than OrElse, so this reads (itm and call) or (otm and put);
            ' those take strikes below the price, nearest first, and the other two take strikes
            ' above. A strike equal to the price is in neither list. Strikes 95, 100, 105, 110 at
            ' price 102 give itm_call_0 = 100, itm_call_1 = 95 and otm_call_0 = 105.
            Dim ordered = If(spec.StartsWith("itm_") AndAlso isCall OrElse spec.StartsWith("otm_") AndAlso Not isCall,
                (From k In strikes Where k < price Order By k Descending).ToArray(),
                (From k In strikes Where k > price Order By k).ToArray())
            If n < 0 OrElse n >= ordered.Length Then Return "#N/A"
            Return ordered(n)
        End If
        If spec = "atm" Then Return Nearest(strikes, price)
        Dim relative As Integer
        ' "minus" becomes a sign, so "minus2" is -2.
        If Not Integer.TryParse(spec.Replace("minus", "-"), NumberStyles.Integer, CultureInfo.InvariantCulture, relative) Then
            Return "#ERR:NumberOfStrike must be a number, atm, itm_call_n, otm_call_n, itm_put_n, otm_put_n, near_x or <pct>_percent_poa_above_call"
        End If
        ' The offset counts from the first strike at or above the price, not from the nearest one:
        ' strikes 95, 100, 105 with price 101 give 2 + 0 = index 2, so "0" yields 105 while "atm"
        ' yields 100.
        Dim index = strikes.Count(Function(k) k < price) + relative
        If index < 0 OrElse index >= strikes.Length Then Return "#N/A"
        Return strikes(index)
    End Function

    ''' <summary>Parse <c>&lt;percent&gt;_percent_poa_&lt;above|below&gt;_&lt;call|put&gt;</c>,
    ''' the spec's single vocabulary.</summary>
    Public Function TryParsePoa(spec As String, ByRef pct As Double, ByRef [above] As Boolean, ByRef callPut As Char) As Boolean
        Dim parts = If(spec, "").Trim().ToLowerInvariant().Split("_"c)
        If parts.Length < 5 OrElse parts(1) <> "percent" OrElse parts(2) <> "poa" Then Return False
        If Not Double.TryParse(parts(0), NumberStyles.Float, CultureInfo.InvariantCulture, pct) Then Return False
        pct /= 100
        If parts(3) = "above" Then
            [above] = True
        ElseIf parts(3) = "below" Then
            [above] = False
        Else
            Return False
        End If
        If parts(4).StartsWith("c") Then
            callPut = "C"c
        ElseIf parts(4).StartsWith("p") Then
            callPut = "P"c
        Else
            Return False
        End If
        Return True
    End Function

    ''' <summary>The strike nearest <paramref name="value"/> by absolute
    ''' difference, ties to the lower strike; the helper every strike
    ''' specifier (<c>atm</c>, <c>near_x</c>, and an ATM-relative offset)
    ''' leans on.</summary>
    Private Function Nearest(strikes As Double(), value As Double) As Double
        ' Strikes are ascending and only a strictly smaller gap replaces the best, so a tie keeps
        ' the lower strike.
        Dim best = strikes(0)
        Dim bestGap = Math.Abs(best - value)
        For i = 1 To strikes.Length - 1
            Dim gap = Math.Abs(strikes(i) - value)
            If gap < bestGap Then
                best = strikes(i)
                bestGap = gap
            End If
        Next
        Return best
    End Function

    ''' <summary>The anchor every option specifier defaults to: the last
    ''' tick when QuoteMedia is supplying one, else the previous close.</summary>
    Private Function LivePrice(symbol As String) As Double?
        If publicvars.QuoteMedia Is Nothing Then Return Nothing
        Try
            Dim last = RtiBarStore.ToNullableDouble(publicvars.QuoteMedia.RTDCacheGet(symbol, "LAST"))
            If last.HasValue AndAlso last.Value > 0 Then Return last
            Dim previous = RtiBarStore.ToNullableDouble(publicvars.QuoteMedia.RTDCacheGet(symbol, "PREVIOUSCLOSE"))
            If previous.HasValue AndAlso previous.Value > 0 Then Return previous
        Catch
        End Try
        Return Nothing
    End Function

    ''' <summary>The contract's last known bid for a POA cell: the live
    ''' QuoteMedia bid when this contract's bid is being kept current and one
    ''' is cached, else the snapshot the downloader stored.</summary>
    Private Function LiveBid(ladder As RtiLadder, contract As RtiContract) As Double
        If ladder.LiveBids.ContainsKey(contract.Symbol) AndAlso publicvars.QuoteMedia IsNot Nothing Then
            Try
                Dim bid = RtiBarStore.ToNullableDouble(publicvars.QuoteMedia.RTDCacheGet(contract.Symbol, "BIDPRICE"))
                ' A missing or negative live bid falls back to the snapshot, which may itself be
                ' NaN.
                If bid.HasValue AndAlso bid.Value >= 0 Then Return bid.Value
            Catch
            End Try
        End If
        Return contract.SnapshotBid
    End Function

    ''' <summary>
    ''' Public, so it can be passed as the bidOf delegate when no live feed is wanted.
    ''' </summary>
    Public Function SnapshotBid(contract As RtiContract) As Double
        Return contract.SnapshotBid
    End Function

    ''' <summary>Subscribe live quotes for the window of contracts a POA ladder
    ''' reads: the cell's call/put side, the anchor strike ± LiveBidWindow.
    ''' A contract that fails to subscribe is logged and skipped.</summary>
    Private Sub KeepBidsLive(ladder As RtiLadder, spec As String, anchorStrike As Double)
        If publicvars.QuoteMedia Is Nothing Then Return
        Dim pct As Double, [above] As Boolean, cp As Char
        If Not TryParsePoa(spec, pct, [above], cp) Then Return
        ' IndexOf needs exact equality; the anchor always comes from this ladder's Strikes, and
        ' any other value quietly subscribes nothing.
        Dim index = Array.IndexOf(ladder.Strikes, anchorStrike)
        If index < 0 Then Return
        ' The window is applied as a strike range, clamped to the ladder ends: anchor index 3 with
        ' a window of 8 spans indexes 0 through 11, and every contract on the cell's side inside
        ' that range is subscribed.
        Dim lowStrike = ladder.Strikes(Math.Max(0, index - LiveBidWindow))
        Dim highStrike = ladder.Strikes(Math.Min(ladder.Strikes.Length - 1, index + LiveBidWindow))
        Dim now = DateTime.UtcNow
        For Each contract In ladder.Contracts.Values
            If contract.CallPut <> cp OrElse contract.Strike < lowStrike OrElse contract.Strike > highStrike Then Continue For
            Try
                ' A contract is queued only once, and the refresh flag is raised so the new queue
                ' entry is picked up; SubmitRequest runs on every call.
                If Not publicvars.QuoteMedia.IsRTDSymbolQueued(contract.Symbol) Then
                    publicvars.QuoteMedia.QueueRTDSymbols(New String() {contract.Symbol})
                    publicvars.QuoteMedia.RTDRequireSymbolsRefresh = True
                End If
                publicvars.QuoteMedia.SubmitRequest(contract.Symbol)
                ' Stamped so status text can tell current subscriptions from
                ' stale ones.
                ladder.LiveBids(contract.Symbol) = now
            Catch ex As Exception
                Logging.LogMessageToFile(ex, "RtiOptionChain.KeepBidsLive " & contract.Symbol)
            End Try
        Next
    End Sub

    ' ========================================================================
    ' One expiration's chain, parsed from a QuoteMedia option-chain response:
    ' every contract (symbol, call/put, strike, snapshot bid — NaN when the
    ' snapshot carried the contract without a bid), and the strikes that occur.
    ' ========================================================================

    ''' <summary>Loads <paramref name="xml"/> without resolving external
    ''' resources.</summary>
    Private Function LoadXml(xml As String) As XmlDocument
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xml)
        Return doc
    End Function

    ''' <summary>Parses one QuoteMedia option-chain response into
    ''' <paramref name="ladder"/>: every contract (symbol, call/put, strike,
    ''' snapshot bid — NaN when the snapshot carried the contract without a
    ''' bid), and the strikes that occur.</summary>
    Public Sub ParseChainXml(xml As String, ladder As RtiLadder)
        Dim doc = LoadXml(xml)
        ' Ordinal keys: a symbol repeated in the response keeps its last quote.
        Dim contracts As New Dictionary(Of String, RtiContract)(StringComparer.Ordinal)
        For Each quote As XmlNode In doc.SelectNodes("/results/quote")
            Dim sym = quote.Attributes("symbolstring")
            Dim strikeNode = quote.SelectSingleNode("contract/strike")
            Dim typeNode = quote.SelectSingleNode("contract/callput")
            If sym Is Nothing OrElse strikeNode Is Nothing OrElse typeNode Is Nothing Then Continue For
            Dim strike As Double
            If Not Double.TryParse(strikeNode.InnerText, NumberStyles.Float, CultureInfo.InvariantCulture, strike) Then Continue For
            ' Any type not starting with P is read as a call.
            Dim callPut = If(typeNode.InnerText.Trim().StartsWith("P", StringComparison.OrdinalIgnoreCase), "P"c, "C"c)
            Dim bid = Double.NaN
            Dim bidNode = quote.SelectSingleNode("pricedata/bid")
            Dim bidValue As Double
            If bidNode IsNot Nothing AndAlso Double.TryParse(bidNode.InnerText, NumberStyles.Float, CultureInfo.InvariantCulture, bidValue) Then bid = bidValue
            Dim symbol = sym.Value.Trim()
            contracts(symbol) = New RtiContract With {.Symbol = symbol, .CallPut = callPut, .Strike = strike, .SnapshotBid = bid}
        Next
        ladder.Contracts = contracts
        ' Distinct and ascending: Nearest's tie rule and the offset index math both rely on this
        ' order, and calls and puts share one strike list.
        ladder.Strikes = (From c In contracts.Values Select c.Strike).Distinct().OrderBy(Function(k) k).ToArray()
    End Sub

    ''' <summary>The nearest expiration of an all-expirations chain response,
    ''' not before <paramref name="todayEastern"/>; Nothing when the response
    ''' carries no usable date.</summary>
    Public Function NearestExpiryFromChainXml(xml As String, todayEastern As Date) As Date?
        Dim doc = LoadXml(xml)
        NearestExpiryFromChainXml = Nothing
        For Each node As XmlNode In doc.SelectNodes("/results/quote/contract/expirydate")
            Dim exp As Date
            ' Expirations before today are ignored; today's still counts.
            If Date.TryParseExact(node.InnerText.Trim(), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, exp) AndAlso exp >= todayEastern.Date Then
                If Not NearestExpiryFromChainXml.HasValue OrElse exp < NearestExpiryFromChainXml.Value Then NearestExpiryFromChainXml = exp
            End If
        Next
    End Function

    ' ========================================================================
    ' Persistence — one JSON file per symbol. The contract list, strikes and
    ' snapshot bids are a day's snapshot; live bids re-establish themselves
    ' from the market.
    ' ========================================================================

    Public Sub Sweep(nowUtc As DateTime, idleMinutes As Integer, save As Boolean)
        ' Iterates over a copy so entries can be removed during the loop.
        For Each kv In _symbols.ToArray()
            If (nowUtc - kv.Value.LastReferencedUtc).TotalMinutes > idleMinutes Then
                ' An idle symbol is dropped, saved first if dirty, and reloads
                ' when it is touched again.
                Dim removed As RtiOptionSymbol = Nothing
                ' An idle dirty entry is saved whether or not save is set; the flag only governs
                ' entries that stay.
                If _symbols.TryRemove(kv.Key, removed) AndAlso removed.Dirty Then SaveToDisk(removed)
            ElseIf save AndAlso kv.Value.Dirty Then
                SaveToDisk(kv.Value)
            End If
        Next
    End Sub

    Public Sub SaveAll()
        For Each entry In _symbols.Values
            If entry.Dirty Then SaveToDisk(entry)
        Next
    End Sub

    ''' <summary>The symbol's chain state — nearest expiration, ladders and
    ''' live bid coverage — or Nothing, non-creating.</summary>
    Public Function Describe(symbol As String) As String
        Dim entry As RtiOptionSymbol = Nothing
        If Not TryGet(symbol, entry) Then Return Nothing
        Dim nearestText = If(entry.NearestStatus = RtiHistoryStatus.Loaded, "nearest expiration " & entry.NearestExpiration.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture),
            If(entry.NearestStatus = RtiHistoryStatus.Loading, "nearest expiration loading",
            If(entry.NearestStatus = RtiHistoryStatus.Failed, "nearest expiration unavailable (" & entry.NearestError & ")",
            "nearest expiration not requested")))
        Dim feed = publicvars.QuoteMedia
        ' Live bids written over two minutes ago belong to a released
        ' subscription not yet aged out — they are not streaming now.
        Dim cutoff = DateTime.UtcNow.AddMinutes(-2)
        Dim ladders = String.Join(", ", entry.Ladders.Values.OrderBy(Function(l) l.Expiration).Select(
            Function(l)
                Dim summary = If(l.Status = RtiHistoryStatus.Loaded, CStr(l.Strikes.Length) & " strikes",
                    l.Status.ToString().ToLowerInvariant() & If(l.Error Is Nothing, "", " (" & l.Error & ")"))
                ' Live bid coverage rides the same line it describes: this
                ' ladder's bids currently streaming, and how many QuoteMedia
                ' refused.
                Dim live = l.LiveBids.Where(Function(kv) kv.Value >= cutoff).Select(Function(kv) kv.Key).ToList()
                If live.Count = 0 OrElse feed Is Nothing Then Return l.Expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " " & summary
                Dim statuses = live.Select(Function(s) feed.GetRtdSymbolStatus(s)).ToArray()
                Dim online = statuses.Count(Function(st) st = SymbolStatus.Online)
                Dim refused = statuses.Count(Function(st) st = SymbolStatus.Rejected)
                Return l.Expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " " & summary &
                    ", bids streaming for " & online & " of " & live.Count & " contracts" &
                    If(refused > 0, " (" & refused & " refused: QuoteMedia symbol limit)", "")
            End Function))
        Return "options: " & nearestText & If(ladders = "", "", " | ladders: " & ladders)
    End Function

    ''' <summary>Writes one small JSON file per symbol.</summary>
    Public Sub SaveToDisk(s As RtiOptionSymbol)
        Try
            Dim o As New JObject()
            o("symbol") = s.Symbol
            o("easternDate") = s.EasternDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            ' Only a loaded nearest expiration is written, so a loading or failed one is fetched
            ' again after reload.
            If s.NearestStatus = RtiHistoryStatus.Loaded Then
                o("nearest") = s.NearestExpiration.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            End If
            Dim ladders As New JArray()
            For Each l In s.Ladders.Values
                ' Unloaded and empty ladders are not written, so they are refetched after reload.
                If l.Status <> RtiHistoryStatus.Loaded OrElse l.Strikes.Length = 0 Then Continue For
                Dim contracts As New JArray()
                For Each c In l.Contracts.Values
                    contracts.Add(New JArray(c.Symbol, c.CallPut.ToString(), c.Strike,
                        If(Double.IsNaN(c.SnapshotBid), Nothing, CType(c.SnapshotBid, Object))))
                Next
                ladders.Add(New JObject(
                    New JProperty("expiration", l.Expiration.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)),
                    New JProperty("contracts", contracts)))
            Next
            o("ladders") = ladders
            File.WriteAllText(RtiDisk.FileFor(s.Symbol, ".options"), o.ToString(Newtonsoft.Json.Formatting.None))
            ' Dirty is cleared only after a successful write; a failed save leaves the entry to be
            ' saved again.
            s.Dirty = False
        Catch ex As Exception
            Logging.LogMessageToFile(ex, "RtiOptionChain.SaveToDisk " & s.Symbol)
        End Try
    End Sub

    ''' <summary>Loads a symbol's snapshot when the file holds the current
    ''' Eastern day; ladders already loaded are kept. Strikes are rebuilt from
    ''' the contract list on load.</summary>
    Public Function TryLoadFromDisk(s As RtiOptionSymbol) As Boolean
        Dim path = RtiDisk.FileFor(s.Symbol, ".options")
        If Not File.Exists(path) Then Return False
        Dim o = JObject.Parse(File.ReadAllText(path))
        ' A file from another Eastern day is ignored rather than merged.
        If CStr(o("easternDate")) <> s.EasternDate.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) Then Return False
        Dim loadedAny = False
        Dim nearestToken = o("nearest")
        ' A nearest expiration already loaded in memory is not overwritten by the file.
        If nearestToken IsNot Nothing AndAlso nearestToken.Type <> JTokenType.Null AndAlso s.NearestStatus <> RtiHistoryStatus.Loaded Then
            s.NearestExpiration = Date.ParseExact(CStr(nearestToken), "yyyy-MM-dd", CultureInfo.InvariantCulture)
            s.NearestStatus = RtiHistoryStatus.Loaded
            loadedAny = True
        End If
        For Each lt As JObject In CType(o("ladders"), JArray)
            Dim exp = Date.ParseExact(CStr(lt("expiration")), "yyyy-MM-dd", CultureInfo.InvariantCulture)
            Dim ladder = s.Ladders.GetOrAdd(exp, Function(d) New RtiLadder With {.Expiration = d})
            If ladder.Status = RtiHistoryStatus.Loaded Then Continue For ' never clobber a live one
            Dim contracts As New Dictionary(Of String, RtiContract)(StringComparer.Ordinal)
            For Each ct As JArray In CType(lt("contracts"), JArray)
                Dim contractSymbol = CStr(ct(0))
                contracts(contractSymbol) = New RtiContract With {.Symbol = contractSymbol, .CallPut = CStr(ct(1))(0), .Strike = CDbl(ct(2)),
                    .SnapshotBid = If(ct(3).Type = JTokenType.Null, Double.NaN, CDbl(ct(3)))}
            Next
            ladder.Contracts = contracts
            ladder.Strikes = (From c In contracts.Values Select c.Strike).Distinct().OrderBy(Function(k) k).ToArray()
            ladder.LoadedUtc = DateTime.UtcNow
            ' Status is set last, so a ladder that reads as Loaded already has its contracts and
            ' strikes.
            ladder.Status = RtiHistoryStatus.Loaded
            loadedAny = True
        Next
        Return loadedAny
    End Function

End Module

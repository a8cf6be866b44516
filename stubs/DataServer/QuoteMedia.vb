' Part of the DataServer stand-in: QuoteMedia's sign-in (auth/) and data API (data/{method}.xml),
' answered in the XML shapes that DSQuoteMedia, DefaultQuoteMediaRequest, RtiBackfill and
' RtiOptionChain read. Values come from Market's rule.
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq

''' <summary>
''' Answers QuoteMedia-shaped requests. SignIn issues session ids built from a hash of the user and
''' a running counter. Data checks that a sid is present and that the symbols look valid, then
''' dispatches on the method name to Quote, to Chain with OptionQuote, to Intraday or to History.
''' All of these read prices from Market at the current Eastern time. The only shared state is the
''' session counter, which is incremented atomically because Program serves requests on pool
''' threads.
''' </summary>
Public Module QuoteMedia
    Private _sessions As Integer

    ''' <summary>POST {wmId, username, password}: any user is accepted and gets a session id.</summary>
    Public Function SignIn(r As Req) As Reply
        Dim body = JObject.Parse(If(String.IsNullOrEmpty(r.Body), "{}", r.Body))
        Dim user = CStr(body("username"))
        If String.IsNullOrEmpty(user) Then Return Json(New JObject From {{"code", New JObject From {{"value", 1}, {"name", "MISSING_USERNAME"}}}})
        Dim sid = "S" & CInt(Frac(user & "|" & CStr(body("wmId"))) * 1000000).ToString("D6") & "-" & Threading.Interlocked.Increment(_sessions)
        Return Json(New JObject From {{"@c", ".AuthenticationResponse"}, {"code", New JObject From {{"value", 0}, {"name", "OK"}}}, {"sid", sid}, {"status", "ACTIVE"}})
    End Function

    ''' <summary>Session check: valid for any session id this stand-in gives out.</summary>
    Public Function Session(r As Req) As Reply
        ' Any sid that begins with S passes, whether or not SignIn issued it, whereas the real
        ' service recognises only the sessions it has opened.
        Return If(r.Q("sid").StartsWith("S"), Json(New JObject From {{"status", "ACTIVE"}}), New Reply("invalid session", status:=401))
    End Function

    Private Function Json(o As JObject) As Reply
        Return New Reply(o.ToString(Newtonsoft.Json.Formatting.None), "application/json")
    End Function

    Private Function Fault(text As String) As Reply
        Return Xml(New XElement("results", New XElement("error", New XElement("faultstring", text))))
    End Function

    Private Function Xml(e As XElement) As Reply
        Return New Reply(e.ToString(SaveOptions.DisableFormatting), "application/xml")
    End Function

    Private Function Fields(name As String, values As IEnumerable(Of KeyValuePair(Of String, Object))) As XElement
        Return New XElement(name, values.Select(Function(kv) New XElement(kv.Key, If(TypeOf kv.Value Is Double, Num(CDbl(kv.Value)), kv.Value))))
    End Function

    Private Function KV(ParamArray pairs As Object()) As List(Of KeyValuePair(Of String, Object))
        Return Enumerable.Range(0, pairs.Length \ 2).Select(Function(i) New KeyValuePair(Of String, Object)(CStr(pairs(2 * i)), pairs(2 * i + 1))).ToList()
    End Function

    Private Function Stamp(t As Date) As String
        Return t.ToString("yyyy-MM-dd'T'HH:mm:ss", Inv) & EasternOffset(t)
    End Function

    ''' <summary>GET data/{method}.xml?webmasterId=&amp;sid=&amp;symbol(s)=...</summary>
    Public Function Data(r As Req) As Reply
        Dim method = IO.Path.GetFileNameWithoutExtension(r.Path).ToLowerInvariant()
        ' Only the sid's presence is checked here, not whether it names a live session.
        If r.Q("sid") = "" Then Return Fault("Invalid or missing session id")
        Dim symbols = (r.Q("symbols") & "," & r.Q("symbol")).Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToList()
        ' A quote batch answers its known symbols; any other method needs a known symbol.
        If method = "getquotes" Then symbols = symbols.Where(AddressOf IsSymbol).ToList()
        If symbols.Count = 0 OrElse Not symbols.All(AddressOf IsSymbol) Then Return Fault("Invalid symbol: " & String.Join(",", symbols))
        Dim now = NowEastern()
        Select Case method
            Case "getquotes", "getenhancedquotes", "getquotesmini"
                Return Xml(New XElement("results", symbols.Select(Function(s) Quote(s, now))))
            Case "getoptionquotes", "getoptionchain", "getoptions", "getoptionmarketstats", "optionslargesttradesstats"
                Return Xml(New XElement("results", Chain(symbols(0), r, now).Select(Function(c) OptionQuote(c, now, method = "getoptionquotes" AndAlso r.Q("greeks").ToLower() = "true"))))
            Case "getoptionchainsymbols"
                Dim chainList = Chain(symbols(0), r, now)
                If r.Q("onlyExpirations").ToLower() = "true" Then
                    Return Xml(New XElement("results", chainList.Select(Function(c) c.Item2).Distinct().Select(Function(d) New XElement("symbol", New XAttribute("symbol", symbols(0)), New XElement("expirydate", d.ToString("yyyy-MM-dd", Inv))))))
                ElseIf r.Q("onlyStrikes").ToLower() = "true" Then
                    Return Xml(New XElement("results", chainList.Select(Function(c) c.Item4).Distinct().OrderBy(Function(k) k).Select(Function(k) New XElement("symbol", New XAttribute("symbol", symbols(0)), New XElement("strike", Num(k))))))
                End If
                Return Xml(New XElement("results", chainList.Select(Function(c) New XElement("symbol", New XAttribute("symbol", symbols(0)), New XElement("symbolstring", OptionSymbol(c.Item1, c.Item2, c.Item3, c.Item4))))))
            Case "getintervals", "getintraday", "getchartdata", "getintradayhistory"
                Return Xml(New XElement("results", symbols.Select(Function(s) Intraday(s, r, now))))
            Case "gethistory", "getfullhistory", "getexchangehistory"
                Return Xml(New XElement("results", symbols.Select(Function(s) History(s, r, now))))
            Case "getrecentoptionstats"
                Dim days = TradingDays(now.AddDays(-14), now)
                Return Xml(New XElement("results", New XElement("history", New XAttribute("symbolstring", symbols(0)), days.Select(Function(d) New Object() {
                    New XElement("eoddata", New XAttribute("date", d.ToString("yyyy-MM-dd", Inv)), Fields("x", KV("callvolume", Math.Round(Bar(symbols(0), d)(4) / 200), "putvolume", Math.Round(Bar(symbols(0), d)(4) / 260))).Elements()),
                    New XElement("callopenint", Num(Math.Round(Bar(symbols(0), d)(4) / 20))), New XElement("putopenint", Num(Math.Round(Bar(symbols(0), d)(4) / 26)))}))))
        End Select
        Return Fault("Method " & method & " is not served by the local data stand-in")
    End Function

    Private Function Quote(s As String, now As Date) As XElement
        Dim under = "", expiry As Date, isCall As Boolean, strike As Double
        Dim q As New XElement("quote", New XAttribute("symbolstring", s), New XAttribute("datatype", "equity"), New XElement("key", New XElement("symbol", s), New XElement("exchange", Exchange(s))),
                              New XElement("equityinfo", New XElement("longname", CompanyName(s))))
        If ParseOption(s, under, expiry, isCall, strike) Then
            Dim o = OptionValues(under, expiry, isCall, strike, now)
            q.Add(Fields("pricedata", KV("last", o("last"), "bid", o("bid"), "ask", o("ask"), "bidsize", 10.0, "asksize", 10.0, "rawbidsize", 10.0, "rawasksize", 10.0, "open", o("last"), "high", o("ask"), "low", o("bid"),
                                         "prevclose", o("last"), "change", 0.0, "changepercent", 0.0, "contractvolume", o("volume"), "lasttradedatetime", Stamp(now))),
                  Fields("contract", KV("strike", strike, "expirydate", expiry.ToString("yyyy-MM-dd", Inv), "callput", If(isCall, "Call", "Put"), "openinterest", o("openinterest"),
                                        "contracthigh", o("ask") * 1.5, "contractlow", o("bid") * 0.5, "contractvolume", o("volume"))))
            Return q
        End If
        Dim b = Bar(s, LastTradingDay(now)), last = PriceAt(s, now), prev = Close(s, LastTradingDay(now.Date.AddDays(-1)))
        q.Add(Fields("pricedata", KV("last", last, "change", last - prev, "changepercent", (last / prev - 1) * 100, "open", b(0), "high", b(1), "low", b(2), "prevclose", prev,
                                     "bid", last - 0.01, "ask", last + 0.01, "bidsize", 3.0, "asksize", 4.0, "rawbidsize", 300.0, "rawasksize", 400.0, "tradevolume", 100.0, "sharevolume", b(4),
                                     "vwap", (b(1) + b(2) + last) / 3, "lasttradedatetime", Stamp(now))),
              Fields("fundamental", KV("marketcap", Val(Scalar(s, "marketcap", now)), "sharesoutstanding", Val(Scalar(s, "sharesoutstanding", now)), "eps", Val(Scalar(s, "eps", now)),
                                       "pe", Math.Round(last / Math.Max(0.01, Val(Scalar(s, "eps", now))), 2),
                                       "dividend", New Object() {New XElement("amount", Scalar(s, "dividend", now)), New XElement("paydate", Scalar(s, "dividendpaydate", now))})))
        Return q
    End Function

    ''' <summary>The contracts of a chain after the request's filters: (underlying, expiry, isCall, strike).</summary>
    Private Function Chain(under As String, r As Req, now As Date) As List(Of Tuple(Of String, Date, Boolean, Double))
        Dim price = Close(under, LastTradingDay(now)), list As New List(Of Tuple(Of String, Date, Boolean, Double))
        Dim dmin, dmax As Date, kmin, kmax As Double
        Dim cp = r.Q("callput").ToLowerInvariant(), money = r.Q("money").ToLowerInvariant(), kind = r.Q("expire").ToUpperInvariant()
        For Each d In Expirations(now)
            If Date.TryParse(r.Q("expireMin"), Inv, Globalization.DateTimeStyles.None, dmin) AndAlso d < dmin Then Continue For
            If Date.TryParse(r.Q("expireMax"), Inv, Globalization.DateTimeStyles.None, dmax) AndAlso d > dmax Then Continue For
            If (kind = "STAN" AndAlso Not IsMonthly(d)) OrElse (kind = "WEEK" AndAlso IsMonthly(d)) OrElse (kind = "QUART" AndAlso Not (IsMonthly(d) AndAlso d.Month Mod 3 = 0)) OrElse
               (kind = "NT" AndAlso d > now.AddDays(45)) Then Continue For
            For Each k In Strikes(price)
                If Double.TryParse(r.Q("strikeMin"), Globalization.NumberStyles.Float, Inv, kmin) AndAlso k < kmin Then Continue For
                If Double.TryParse(r.Q("strikeMax"), Globalization.NumberStyles.Float, Inv, kmax) AndAlso k > kmax Then Continue For
                For Each isCall In {True, False}
                    If (cp.StartsWith("c") AndAlso Not isCall) OrElse (cp.StartsWith("p") AndAlso isCall) Then Continue For
                    Dim atm = Math.Abs(k - price) < StrikeStep(price), itm = If(isCall, k < price, k > price)
                    If (money = "at" AndAlso Not atm) OrElse (money = "in" AndAlso Not itm) OrElse (money = "out" AndAlso (itm OrElse atm)) Then Continue For
                    list.Add(Tuple.Create(under.ToUpperInvariant(), d, isCall, k))
                Next
            Next
        Next
        Dim top As Integer
        If Integer.TryParse(r.Q("statTop"), top) Then list = list.OrderByDescending(Function(c) OptionValues(c.Item1, c.Item2, c.Item3, c.Item4, now)(If(r.Q("stat") = "oi", "openinterest", "volume"))).Take(top).ToList()
        Return list
    End Function

    Private Function OptionQuote(c As Tuple(Of String, Date, Boolean, Double), now As Date, greeks As Boolean) As XElement
        Dim o = OptionValues(c.Item1, c.Item2, c.Item3, c.Item4, now)
        Dim q As New XElement("quote", New XAttribute("symbolstring", OptionSymbol(c.Item1, c.Item2, c.Item3, c.Item4)), New XAttribute("datetime", Stamp(now)),
            Fields("pricedata", KV("last", o("last"), "change", 0.0, "changepercent", 0.0, "open", o("last"), "high", o("ask"), "low", o("bid"), "prevclose", o("last"), "bid", o("bid"), "ask", o("ask"),
                                   "bidsize", 10.0, "asksize", 12.0, "tick", 0.0, "lastquotedatetime", Stamp(now), "lasttradedatetime", Stamp(now))),
            Fields("contract", KV("strike", c.Item4, "callput", If(c.Item3, "Call", "Put"), "expirydate", c.Item2.ToString("yyyy-MM-dd", Inv), "openinterest", o("openinterest"),
                                  "contracthigh", o("ask") * 1.5, "contractlow", o("bid") * 0.5, "contractvolume", o("volume"), "underlying", c.Item1)))
        If greeks Then q.Add(Fields("greeks", KV("delta", o("delta"), "gamma", o("gamma"), "theta", o("theta"), "vega", o("vega"), "rho", o("rho"), "impvol", o("impvol"))))
        Return q
    End Function

    ''' <summary>Intraday bars (interval minutes, default 1) for start..end or the last session, up to now.</summary>
    Private Function Intraday(s As String, r As Req, now As Date) As XElement
        Dim minutes = Math.Max(1, CInt(Val(If(r.Q("interval") = "", "1", r.Q("interval")))))
        Dim first, last As Date
        If Not Date.TryParse(r.Q("start"), Inv, Globalization.DateTimeStyles.None, first) Then first = LastSessionDay(now)
        If Not Date.TryParse(r.Q("end"), Inv, Globalization.DateTimeStyles.None, last) Then last = now.Date
        Dim bars As New List(Of XElement)
        For Each d In TradingDays(first, last).Skip(Math.Max(0, TradingDays(first, last).Count - 10))
            Dim t = d.AddMinutes(570)
            While t < d.AddMinutes(960) AndAlso t.AddMinutes(minutes) <= now
                Dim b = MinuteBar(s, t, minutes)
                bars.Add(New XElement("interval", New XAttribute("startdatetime", Stamp(t)), New XAttribute("type", "MKT"),
                                      Fields("x", KV("open", b(0), "high", b(1), "low", b(2), "close", b(3), "sharevolume", b(4), "vwap", b(5))).Elements()))
                t = t.AddMinutes(minutes)
            End While
        Next
        Return New XElement("intraday", New XAttribute("symbolstring", s), bars)
    End Function

    ''' <summary>Daily bars for start..end, or the last year.</summary>
    Private Function History(s As String, r As Req, now As Date) As XElement
        Dim first, last As Date
        If Not Date.TryParse(r.Q("start"), Inv, Globalization.DateTimeStyles.None, first) Then first = now.Date.AddYears(-1)
        If Not Date.TryParse(r.Q("end"), Inv, Globalization.DateTimeStyles.None, last) Then last = now.Date
        Return New XElement("history", New XAttribute("symbolstring", s), TradingDays(first, last).Select(Function(d)
            Dim b = Bar(s, d)
            Return New XElement("eoddata", New XAttribute("date", d.ToString("yyyy-MM-dd", Inv)),
                                Fields("x", KV("open", b(0), "high", b(1), "low", b(2), "close", b(3), "vwap", (b(1) + b(2) + b(3)) / 3, "sharevolume", b(4), "changepercent", (b(3) / b(0) - 1) * 100)).Elements())
        End Function))
    End Function
End Module

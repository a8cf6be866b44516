' Part of the DataServer stand-in: the live tick poll that the streaming stand-ins
' (QuoteMedia.Streamer.Client, ddfplus) read, Intrinio's data_point/historical_data, Barchart's
' ddfplus (getdataserver, queryeod, quotes) and ondemand JSON, StockTwits' message post and the AI
' chat completions endpoint. Values come from Market's rule.
Imports System.Xml.Linq
Imports Newtonsoft.Json.Linq

Public Module Feeds
    ''' <summary>The model names the chat endpoint below answers for.</summary>
    Public ReadOnly ChatModels As String() = {"gpt-4o", "gpt-4o-mini"}

    Private Function Symbols(r As Req) As List(Of String)
        Return (r.Q("symbols") & "," & r.Q("symbol") & "," & r.Q("identifier")).Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToList()
    End Function

    Private Function Json(o As JToken, Optional status As Integer = 200) As Reply
        Return New Reply(o.ToString(Newtonsoft.Json.Formatting.None), "application/json", status)
    End Function

    ''' <summary>GET .../stream?symbols=A,B: one line a symbol, "SYMBOL,Name=value,...", each name a property of the stream's
    ''' PriceData (times in ISO 8601), from the price rule up to now; an option symbol's prices are its contract's, with its
    ''' greeks. The pre-market fields come from 4:00 on, the post-market ones from 16:00; unknown symbols are left out.</summary>
    Public Function Ticks(r As Req) As Reply
        Dim now = NowEastern(), minute = now.TimeOfDay.TotalMinutes, before = LastTradingDay(now.Date.AddDays(-1))
        Dim session = Math.Min(390, Math.Max(0, CInt(minute) - 570))
        Dim stamp = Function(t As Date) t.ToString("yyyy-MM-dd'T'HH:mm:ss.fff", Inv) & EasternOffset(t)
        Dim lines = Symbols(r).Where(AddressOf IsSymbol).Select(Function(s)
            Dim under = "", expiry As Date, isCall As Boolean, strike As Double, isOption = ParseOption(s, under, expiry, isCall, strike)
            Dim contract = Function(t As Date) OptionValues(under, expiry, isCall, strike, t)
            Dim o = If(isOption, contract(now), Nothing)
            Dim price As Func(Of Date, Double) = Function(t) If(isOption, contract(t)("last"), PriceAt(s, t))
            Dim times = Enumerable.Range(0, session + 1).Select(Function(m) now.Date.AddMinutes(570 + m)).ToArray()
            Dim prices = times.Select(price).ToArray(), weights = times.Select(Function(t) MinuteBar(s, t, 1)(4)).ToArray()
            Dim last = price(now), prev = price(before.AddHours(16)), open = prices(0), close = price(now.Date.AddHours(16))
            Dim volume = If(isOption, o("volume"), Math.Round(Bar(s, now.Date)(4) * session / 390))
            Dim vwap = Enumerable.Range(0, prices.Length).Sum(Function(i) prices(i) * weights(i)) / weights.Sum()
            Dim year = Enumerable.Range(1, 52).Select(Function(w) price(now.Date.AddDays(-7 * w).AddHours(16))).ToArray()
            Dim f As New Dictionary(Of String, Object) From {{"Last", last}, {"Timestamp", stamp(now)}, {"LastTradeTime", stamp(now)},
                {"LastTradeSize", 100 * (1 + now.Second Mod 9)}, {"BidPrice", If(isOption, o("bid"), last - 0.01)},
                {"AskPrice", If(isOption, o("ask"), last + 0.01)}, {"BidSize", 100 * (1 + Math.Floor(Frac(s & now.ToString("HHmmss", Inv)) * 9))},
                {"AskSize", 100 * (1 + Math.Floor(Frac(now.ToString("HHmmss", Inv) & s) * 9))}, {"Open", open}, {"High", Math.Max(prices.Max(), last)},
                {"Low", Math.Min(prices.Min(), last)}, {"Close", last}, {"PreviousClose", prev}, {"Change", last - prev}, {"PercentageChange", (last / prev - 1) * 100},
                {"AccumulatedVolume", volume}, {"TradeCount", Math.Ceiling(volume / 100)}, {"AccumulatedPrice", prices.Sum()},
                {"AccumulatedTradeValue", Math.Round(volume * vwap, 2)}, {"Vwap", vwap}, {"Twap", prices.Average()}, {"IsAnnualHigh", last >= year.Max()}, {"IsAnnualLow", last <= year.Min()}}
            If minute >= 240 Then
                f("PreMarketLast") = open : f("PreMarketChange") = open - prev : f("PreMarketPercentChange") = (open / prev - 1) * 100
                f("PreMarketVolume") = Math.Round(volume * 0.02) : f("PreMarketTradeTime") = stamp(If(minute < 570, now, now.Date.AddMinutes(569)))
            End If
            If minute >= 960 Then
                f("PostMarketLast") = last : f("PostMarketChange") = last - close : f("PostMarketPercentChange") = (last / close - 1) * 100
                f("PostMarketVolume") = Math.Round(volume * 0.03) : f("PostMarketLastTradeTime") = stamp(now)
            End If
            If isOption Then
                For Each k In {"Delta", "Gamma", "Theta", "Vega", "Rho"} : f(k) = o(k.ToLowerInvariant()) : Next
                f("ImpliedVolatility") = o("impvol") : f("ImpliedVolatilityChange") = o("impvol") - contract(before)("impvol") : f("OpenInterest") = o("openinterest")
            End If
            Return s & "," & String.Join(",", f.Select(Function(kv) kv.Key & "=" & If(TypeOf kv.Value Is Double, Num(CDbl(kv.Value)), Convert.ToString(kv.Value, Inv))))
        End Function)
        Return New Reply(String.Join(vbLf, lines))
    End Function

    ' ---- Intrinio (HTTP basic credentials; any user is accepted) ----

    Private Function Challenge(r As Req) As Reply
        If Not String.IsNullOrEmpty(r.Authorization) Then Return Nothing
        Return New Reply("credentials required", status:=401) With {.Challenge = "Basic realm=""Intrinio"""}
    End Function

    Private Function Datum(s As String, item As String) As JObject
        Dim v = If(IsSymbol(s), Scalar(s, item, NowEastern()), "na")
        Dim d As Double
        Return New JObject From {{"identifier", s}, {"item", item}, {"value", If(Double.TryParse(v, Globalization.NumberStyles.Float, Inv, d), CType(d, JToken), v)}}
    End Function

    ''' <summary>data_point?identifier=A[,B]&amp;item=x: one Datum, or {data:[...]} for several identifiers.</summary>
    Public Function IntrinioDataPoint(r As Req) As Reply
        Dim c = Challenge(r)
        If c IsNot Nothing Then Return c
        Dim ids = Symbols(r)
        If ids.Count = 1 Then Return Json(Datum(ids(0), r.Q("item")))
        Return Json(New JObject From {{"data", New JArray(ids.Select(Function(s) Datum(s, r.Q("item"))))}, {"result_count", ids.Count}, {"api_call_credits", ids.Count}})
    End Function

    ''' <summary>historical_data?identifier=A&amp;item=close_price&amp;start_date=&amp;end_date=: one page of {date, value}.</summary>
    Public Function IntrinioHistory(r As Req) As Reply
        Dim c = Challenge(r)
        If c IsNot Nothing Then Return c
        Dim s = Symbols(r).FirstOrDefault()
        Dim first, last As Date
        If Not Date.TryParse(r.Q("start_date"), Inv, Globalization.DateTimeStyles.None, first) Then first = MarketDay().AddMonths(-3)
        If Not Date.TryParse(r.Q("end_date"), Inv, Globalization.DateTimeStyles.None, last) Then last = MarketDay()
        Dim field = {"open", "high", "low", "close", "volume"}.ToList().FindIndex(Function(f) r.Q("item").ToLower().Contains(f))
        Dim rows = If(IsSymbol(s), TradingDays(first, last).AsEnumerable().Reverse().Select(Function(d) New JObject From {
            {"date", d.ToString("yyyy-MM-dd", Inv)}, {"value", If(field >= 0, Bar(s, d)(field), Val(Scalar(s, r.Q("item"), d)))}}), Enumerable.Empty(Of JObject)())
        ' Every trading day of the range comes back in one page with total_pages fixed at 1,
        ' whereas Intrinio splits long histories across several pages.
        Return Json(New JObject From {{"data", New JArray(rows)}, {"identifier", s}, {"item", r.Q("item")}, {"current_page", 1}, {"total_pages", 1}})
    End Function

    ' ---- Barchart ddfplus and ondemand ----

    ''' <summary>getdataserver.htx: 17 characters, then the quote server's address (this server).</summary>
    Public Function DdfServer(r As Req) As Reply
        Return New Reply("ddf data server: " & New Uri(r.Root).Authority & vbCrLf)
    End Function

    ''' <summary>historical/queryeod.ashx?symbol=A[+B]&amp;data=daily|weekly|monthly|minute|tick|events&amp;interval=&amp;start=&amp;end=&amp;maxrecords=&amp;order=:
    ''' CSV lines, no header, symbol by symbol. Without start the most recent records come (100 bars, the last
    ''' session's minutes or ticks, a year of events); maxrecords keeps the first records from start, else the last.</summary>
    Public Function DdfHistory(r As Req) As Reply
        ' The username and password that Barchart's queryeod requires are never read in this stub,
        ' so any request gets data back.
        Dim kind = r.Q("data").ToLowerInvariant(), now = NowEastern(), max = CInt(Val(r.Q("maxrecords")))
        Dim first, last As Date
        If Not Date.TryParse(r.Q("end"), Inv, Globalization.DateTimeStyles.None, last) Then last = now Else If last.TimeOfDay = TimeSpan.Zero Then last = last.AddDays(1).AddSeconds(-1)
        If last > now Then last = now
        Dim hasStart = Date.TryParse(r.Q("start"), Inv, Globalization.DateTimeStyles.None, first)
        If Not hasStart Then first = If(kind.StartsWith("minute") OrElse kind.StartsWith("tick"), LastSessionDay(last), If(kind.StartsWith("event"), last.AddYears(-1),
            last.Date.AddDays(-If(max > 0, max, 100) * If(kind.StartsWith("week"), 7, If(kind.StartsWith("month"), 31, 1.5)) - 7)))
        Dim lines As New List(Of String)
        For Each s In r.Q("symbol").Split("+"c).Select(Function(x) x.Trim()).Where(AddressOf IsSymbol)
            Dim rows = DdfRows(s, kind, first, last, Math.Max(1, CInt(Val(r.Q("interval")))))
            If max > 0 Then rows = If(hasStart, rows.Take(max), rows.Skip(Math.Max(0, rows.Count - max))).ToList()
            If r.Q("order").ToLower() = "desc" Then rows.Reverse()
            lines.AddRange(rows)
        Next
        Return New Reply(String.Join(vbLf, lines), "text/csv")
    End Function

    ''' <summary>One symbol's records from first to last, oldest first; weekly and monthly bars gather their days.</summary>
    Private Function DdfRows(s As String, kind As String, first As Date, last As Date, minutes As Integer) As List(Of String)
        Dim rows As New List(Of String), days = TradingDays(first, last)
        If kind.StartsWith("minute") OrElse kind.StartsWith("tick") Then
            For Each d In days
                Dim t = d.AddMinutes(570)
                While t.AddMinutes(minutes) <= last AndAlso t.TimeOfDay.TotalMinutes < 960
                    Dim b = MinuteBar(s, t, minutes)
                    If t >= first Then rows.Add(If(kind.StartsWith("tick"), String.Join(",", s, t.ToString("yyyy-MM-dd HH:mm:ss", Inv), d.ToString("yyyy-MM-dd", Inv), Num(b(3)), 100),
                        String.Join(",", s, t.ToString("yyyy-MM-dd HH:mm", Inv), d.ToString("yyyy-MM-dd", Inv), Num(b(0)), Num(b(1)), Num(b(2)), Num(b(3)), Num(b(4)))))
                    t = t.AddMinutes(minutes)
                End While
            Next
        ElseIf kind.StartsWith("event") Then
            ' A dividend payer pays each third month, on the first trading day from the 10th on.
            If Frac(s & "|div") > 0.3 Then rows.AddRange(days.Where(Function(d) d.Month Mod 3 = Seed(s) Mod 3 AndAlso d.Day >= 10 AndAlso LastTradingDay(d.AddDays(-1)).Day < 10).
                Select(Function(d) String.Join(",", s, d.ToString("yyyy-MM-dd", Inv), "dividend", Num(Math.Round(Close(s, d) * 0.004 * (1 + Frac(s & "|div")), 2)))))
        Else
            Dim period As Func(Of Date, Integer) = Function(d) If(kind.StartsWith("week"), (d - Date.MinValue).Days \ 7, If(kind.StartsWith("month"), d.Year * 12 + d.Month, (d - Date.MinValue).Days))
            For Each g In days.GroupBy(period)
                Dim bars = g.Select(Function(d) Bar(s, d)).ToList()
                rows.Add(String.Join(",", s, g.First().ToString("yyyy-MM-dd", Inv), Num(bars(0)(0)), Num(bars.Max(Function(b) b(1))), Num(bars.Min(Function(b) b(2))), Num(bars.Last()(3)), Num(bars.Sum(Function(b) b(4)))))
            Next
        End If
        Return rows
    End Function

    ''' <summary>stream/quotes.jsx?symbols=A,B: &lt;data&gt;&lt;QUOTE symbol=..&gt;&lt;SESSION id="combined" .../&gt;&lt;SESSION id="previous" .../&gt;&lt;/QUOTE&gt;&lt;/data&gt;:
    ''' the current session (the last trading day, up to now) first, then the trading day before it. Prices come in hundredths
    ''' (29330 for 293.30), the unit that the add-in's snapshot reading divides back.</summary>
    Public Function DdfQuotes(r As Req) As Reply
        Dim cents = Function(v As Double) Num(v * 100), now = NowEastern(), today = LastTradingDay(now), before = LastTradingDay(today.AddDays(-1)), moment = If(now.Date = today, now, today.AddHours(16))
        Dim session = Function(id As String, b As Double(), last As Double, prev As Double, stamp As Date) New XElement("SESSION", New XAttribute("id", id), New XAttribute("last", cents(last)),
            New XAttribute("lastsize", 100), New XAttribute("open", cents(b(0))), New XAttribute("high", cents(b(1))), New XAttribute("low", cents(b(2))), New XAttribute("close", cents(last)), New XAttribute("previous", cents(prev)),
            New XAttribute("change", cents(last - prev)), New XAttribute("volume", Num(b(4))), New XAttribute("openinterest", 0), New XAttribute("timestamp", stamp.ToString("yyyyMMddHHmmss", Inv)))
        Return New Reply(New XElement("data", Symbols(r).Where(AddressOf IsSymbol).Select(Function(s)
            Dim last = PriceAt(s, moment), prev = Close(s, before)
            ' Bid and ask sizes are fixed at 3 and 4 and open interest at 0 in this stub, where
            ' Barchart's live quotes report changing values.
            Return New XElement("QUOTE", New XAttribute("symbol", s), New XAttribute("name", CompanyName(s)), New XAttribute("exchange", Exchange(s)),
                New XAttribute("ask", cents(last + 0.01)), New XAttribute("asksize", 4), New XAttribute("bid", cents(last - 0.01)), New XAttribute("bidsize", 3),
                session("combined", Bar(s, today), last, prev, moment), session("previous", Bar(s, before), prev, Close(s, LastTradingDay(before.AddDays(-1))), before.AddHours(16)))
        End Function)).ToString(), "application/xml")
    End Function

    ''' <summary>ondemand getEquityOptionsExpirations.json?symbols= and getEquityOptionsHistory.json?symbol=: {results:[...]}.</summary>
    Public Function OnDemand(r As Req) As Reply
        Dim s = Symbols(r).FirstOrDefault(), now = NowEastern()
        ' Any non-empty apikey passes here, unlike Barchart OnDemand, which checks the key against
        ' an account.
        If r.Q("apikey") = "" OrElse s Is Nothing OrElse Not IsSymbol(s) Then Return Json(New JObject From {{"status", New JObject From {{"code", 400}, {"message", "invalid apikey or symbol"}}}, {"results", Nothing}})
        If r.Path.ToLower().Contains("expirations") Then
            Return Json(New JObject From {{"status", New JObject From {{"code", 200}}}, {"results", New JArray(New JObject From {{"underlying_symbol", s.ToUpper()},
                {"expirationDates", New JArray(Expirations(now).Select(Function(d) d.ToString("yyyy-MM-dd", Inv)))}})}})
        End If
        Dim under = "", expiry As Date, isCall As Boolean = True, strike As Double
        If Not ParseOption(s, under, expiry, isCall, strike) Then
            under = s.ToUpper() : expiry = Expirations(now).First(AddressOf IsMonthly)
            strike = Math.Round(Close(under, LastTradingDay(now)) / StrikeStep(Close(under, LastTradingDay(now)))) * StrikeStep(Close(under, LastTradingDay(now)))
        End If
        Dim rows = TradingDays(now.AddDays(-28), now).Select(Function(d)
            Dim o = OptionValues(under, expiry, isCall, strike, d)
            Return New JObject From {{"symbol", OptionSymbol(under, expiry, isCall, strike).Replace(" ", "").TrimStart("@"c)}, {"underlying_symbol", under}, {"type", If(isCall, "Call", "Put")},
                {"strike", strike}, {"expirationDate", expiry.ToString("yyyy-MM-dd", Inv)}, {"date", d.ToString("yyyy-MM-dd", Inv)}, {"close", o("last")}, {"volume", o("volume")},
                {"openInterest", o("openinterest")}, {"impliedVolatility", o("impvol")}, {"delta", o("delta")}}
        End Function)
        Return Json(New JObject From {{"status", New JObject From {{"code", 200}}}, {"results", New JArray(rows)}})
    End Function

    ''' <summary>StockTwits messages/create.json?access_token=&amp;body=: any token is accepted; the reply echoes the message.</summary>
    Public Function StockTwitsPost(r As Req) As Reply
        If r.Q("access_token") = "" Then Return Json(New JObject From {{"response", New JObject From {{"status", 401}}}, {"errors", New JArray(New JObject From {{"message", "access_token missing"}})}}, 401)
        ' Nothing is stored, and the id comes from the body text alone, so posting the same text
        ' twice gives the same id, unlike StockTwits, which gives each new message its own id.
        Return Json(New JObject From {{"response", New JObject From {{"status", 200}}}, {"message", New JObject From {{"id", CInt(Frac(r.Q("body")) * 100000000)}, {"body", r.Q("body")}, {"created_at", Date.UtcNow.ToString("s", Inv) & "Z"}}}})
    End Function

    ' ---- AI chat (OpenAI-style chat completions) ----

    ''' <summary>POST {model, messages, max_tokens} with a Bearer key: the reply counts and quotes the request's last message.</summary>
    Public Function Chat(r As Req) As Reply
        If r.Method <> "POST" Then Return New Reply("POST only", status:=405)
        ' Any Bearer key longer than the bare prefix passes, whereas the public API answers 401 to
        ' a key it does not know.
        If Not If(r.Authorization, "").StartsWith("Bearer ") OrElse r.Authorization.Trim().Length <= 7 Then
            Return Json(New JObject From {{"error", New JObject From {{"message", "No API key provided."}, {"type", "invalid_request_error"}}}}, 401)
        End If
        Dim body = JObject.Parse(r.Body), messages = If(TryCast(body("messages"), JArray), New JArray())
        Dim model = If(CStr(body("model")), "")
        If Not ChatModels.Contains(model) Then Return Json(New JObject From {{"error", New JObject From {{"message", "The model '" & model & "' does not exist"}, {"type", "invalid_request_error"}}}}, 404)
        Dim lastText = If(messages.Count > 0, CStr(messages.Last()("content")), "")
        Dim words = ("Received " & messages.Count & " message(s); the last has " & lastText.Length & " characters: " & lastText).Split(" "c)
        ' max_tokens caps the reply's space-separated words here rather than model tokens, and
        ' when it is absent the whole answer is returned.
        Dim limit = If(body("max_tokens") Is Nothing, words.Length, CInt(body("max_tokens")))
        Dim answer = String.Join(" ", words.Take(limit))
        ' prompt_tokens counts only the words of the last message and total_tokens is left out,
        ' while the public API counts tokens over the whole prompt and also reports a total.
        Return Json(New JObject From {{"id", "chatcmpl-" & CInt(Frac(r.Body) * 1000000000)}, {"object", "chat.completion"}, {"created", CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds)},
            {"model", model}, {"choices", New JArray(New JObject From {{"index", 0}, {"message", New JObject From {{"role", "assistant"}, {"content", answer}}},
            {"finish_reason", If(limit < words.Length, "length", "stop")}})}, {"usage", New JObject From {{"prompt_tokens", lastText.Split(" "c).Length}, {"completion_tokens", Math.Min(limit, words.Length)}}}})
    End Function
End Module

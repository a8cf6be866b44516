' Part of the DataServer stand-in: the add-in's own backend (publicvars.mainurlforapisetting, here
' {root}api/). A path's first segment names its family; families with their own shape have a
' handler below, every other path answers one figure computed from its symbol, metric and date.
' Licence, subscription and machine-code checks always answer "not licensed".
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Handle drops the first five characters of the path (the "/api/" prefix), splits the rest on "/",
''' and looks up the first segment in Families. Families is a case-insensitive table of handlers
''' that BuildFamilies fills once from SymbolAt, Containers and Statements. A path not in the table
''' goes to Movers when it starts with nyse or nasdaq, to Unusual when it starts with "unusual", and
''' otherwise to Figure, which returns a single value or "NA". GroupCall sends each route of a batch
''' back through Handle. set_user_password and get_user_password share the Passwords dictionary,
''' keyed by two path segments.
''' </summary>
Public Module Backend
    Private ReadOnly Passwords As New Concurrent.ConcurrentDictionary(Of String, String)
    ''' <summary>Families whose symbol is not the second segment.</summary>
    Private ReadOnly SymbolAt As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
        {"EarningEstimates", 2}, {"GetTechFunction", 2}, {"impliedVolatility", 2}, {"ivRankPercentile", 2}, {"mxls_db_query", 2}}
    ''' <summary>Families whose metric is the first word after the symbol.</summary>
    Private ReadOnly Containers As String() = {"keystatistics", "etf_stats", "mutualfund_stats", "get_stockprofile", "getetfinfo", "getfundinfo", "profile_value",
        "get_bidasklastprice_quoteresponse", "get_lastpricerealtime", "getvalue", "optiongreeks", "get_currency"}
    Private ReadOnly Statements As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase) From {
        {"BalanceSheet", {"Total Assets", "Total Liabilities", "Total Equity", "Cash", "Total Debt"}},
        {"CashFlow", {"Operating Cash Flow", "Capital Expenditure", "Free Cash Flow", "Dividends Paid"}},
        {"IncomeStatement", {"Revenue", "Gross Profit", "Operating Income", "Net Income", "EPS"}},
        {"KeyRatios", {"PE Ratio", "Price to Book Ratio", "Return on Equity", "Debt to Equity Ratio", "Gross Margin"}}}

    ' Built after the tables above, which it reads.
    Private ReadOnly Families As Dictionary(Of String, Func(Of Req, String(), Reply)) = BuildFamilies()

    Private Function Text(s As String) As Reply
        Return New Reply(s)
    End Function

    Private Function CsvReply(header As IEnumerable(Of String), rows As IEnumerable(Of IEnumerable(Of Object))) As Reply
        Return New Reply(Csv(header, rows), "text/csv")
    End Function

    Private Function Row(ParamArray cells As Object()) As IEnumerable(Of Object)
        Return cells
    End Function

    Private Function ParseDate(s As String, ByRef d As Date) As Boolean
        Return Date.TryParseExact(s, {"yyyy-M-d", "yyyyMMdd"}, Inv, Globalization.DateTimeStyles.None, d)
    End Function

    ''' <summary>The dates in the path; a range may come in one segment as start^end.</summary>
    Private Function DatesIn(s As String()) As List(Of Date)
        Dim d As Date
        Return s.SelectMany(Function(x) x.Split("^"c)).Where(Function(x) ParseDate(x, d)).Select(Function(x)
                                                                ParseDate(x, d)
                                                                Return d
                                                            End Function).ToList()
    End Function

    Private Function SymbolList(text As String) As List(Of String)
        Return text.Split({"+"c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim().ToUpperInvariant()).Where(AddressOf IsSymbol).Distinct().ToList()
    End Function

    Public Function Handle(r As Req) As Reply
        Dim s = r.Path.Substring(5).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
        If s.Length = 0 Then Return New Reply("not found", status:=404)
        Dim h As Func(Of Req, String(), Reply) = Nothing
        If Families.TryGetValue(s(0), h) Then Return h(r, s)
        If Regex.IsMatch(s(0), "^(nyse|nasdaq)", RegexOptions.IgnoreCase) Then Return Movers(s(0))
        If s(0).StartsWith("unusual", StringComparison.OrdinalIgnoreCase) Then Return Unusual(s)
        Return Text(Figure(s))
    End Function

    ''' <summary>The one figure a path asks for: symbol, metric and the last date in the path.</summary>
    Private Function Figure(s As String()) As String
        Dim at = If(SymbolAt.ContainsKey(s(0)), SymbolAt(s(0)), 1)
        Dim sym = If(s.Length > at, s(at), If(s.Length = 1 AndAlso at = 1, "US", ""))
        If Not IsSymbol(sym) Then Return "NA"
        Dim dates = DatesIn(s), d = If(dates.Count > 0, dates.Last(), NowEastern())
        Dim metric = s(0)
        If Containers.Contains(s(0).ToLowerInvariant()) Then
            metric = If(s.Skip(at + 1).FirstOrDefault(Function(x) Regex.IsMatch(x, "^[A-Za-z][A-Za-z _]*$") AndAlso x <> "True" AndAlso x <> "False"), s(0))
        End If
        If s(0).EndsWith("Growth", StringComparison.OrdinalIgnoreCase) AndAlso s.Length > 2 Then metric = "growth " & s(2)
        If s(0).Equals("EarningEstimates", StringComparison.OrdinalIgnoreCase) Then
            If s(1).EndsWith("monthYear", StringComparison.OrdinalIgnoreCase) Then Return NowEastern().AddMonths(3 + CInt(Frac(sym & s(1)) * 6)).ToString("MMM yyyy", Inv)
            metric = "eps " & s(1)
        End If
        If s(0).Equals("impliedVolatility", StringComparison.OrdinalIgnoreCase) Then Return Num(Volatility(sym) * (0.9 + 0.2 * Frac(sym & s(1))))
        If s(0).Equals("ivRankPercentile", StringComparison.OrdinalIgnoreCase) Then Return Num(100 * Frac(sym & s(1) & d.ToString("yyyyMMdd", Inv)))
        If s(0).Equals("get_currency", StringComparison.OrdinalIgnoreCase) Then
            Dim rate = (0.5 + 1.5 * Frac(sym)) * Close(sym, LastTradingDay(d)) / Close(sym, New Date(2020, 1, 1))
            Return Num(Math.Round(rate * If(metric.ToLower().Contains("ask"), 1.0005, If(metric.ToLower().Contains("bid"), 0.9995, If(metric.ToLower().Contains("low"), 0.995, If(metric.ToLower().Contains("high"), 1.005, 1)))), 5))
        End If
        Return Scalar(sym, metric, d)
    End Function

    Private Function BuildFamilies() As Dictionary(Of String, Func(Of Req, String(), Reply))
        Dim f As New Dictionary(Of String, Func(Of Req, String(), Reply))(StringComparer.OrdinalIgnoreCase)
        ' Licence, subscription and machine-code checks: never licensed.
        f("check_user") = Function(r, s) Text("False+0")
        For Each name In {"machine_code_in_DB", "FSSubscriptionActive", "SubscriptionInfo"}
            f(name) = Function(r, s) Text("False")
        Next
        ' The published client version: that of this build, which the add-in built with it is not older than.
        f("activeclientversion") = Function(r, s) Text(GetType(Backend).Assembly.GetName().Version.ToString())
        ' No database stands behind this stand-in: the SQL routes find no rows, but for the look-up of a
        ' symbol in ticker_detail (SQL encoded as the add-in's EncodedQuery does), which finds a well-formed symbol.
        For Each name In {"RunDB", "urlstringfordatabase"}
            f(name) = Function(r, s) Text("")
        Next
        f("RunDBReturnValue") = Function(r, s)
                                    Dim sql = If(s.Length > 1, s(1), "").Replace("Qspace", " ").Replace("QsingleQuote", "'")
                                    Dim m = Regex.Match(sql, "ticker_detail where ticker_symbol='([^']*)'", RegexOptions.IgnoreCase)
                                    Return Text(If(m.Success AndAlso IsSymbol(m.Groups(1).Value), m.Groups(1).Value.ToUpperInvariant(), ""))
                                End Function
        f("getCacheValues") = Function(r, s) Text("60#3200#9000")
        f("set_user_password") = Function(r, s)
                                     ' The password comes compressed as the add-in compresses it (gzip, base64, "/" as "norriRia"): kept plain.
                                     Passwords(s(1) & "/" & s(3)) = New IO.StreamReader(New IO.Compression.GZipStream(New IO.MemoryStream(Convert.FromBase64String(s(2).Replace("norriRia", "/"))), IO.Compression.CompressionMode.Decompress)).ReadToEnd()
                                     Return Text("True")
                                 End Function
        ' Given back as the add-in's DecryptPassword expects: the password's first three characters moved to the end.
        f("get_user_password") = Function(r, s)
                                     Dim p = ""
                                     If Not Passwords.TryGetValue(s(1) & "/" & s(2), p) OrElse p.Length < 3 Then Return Text("")
                                     Return Text(p.Substring(3) & p.Substring(0, 3))
                                 End Function
        f("GroupCall2") = AddressOf GroupCall
        f("list_dict") = AddressOf ListDict
        f("list") = Function(r, s) Movers(If(s.Length > 1, s(1), ""))
        f("dash_url") = Function(r, s) Text(r.Root & "api/dashboard/" & If(s.Length > 1, s(1), "0"))
        f("dashboard") = Function(r, s) New Reply(Html("Dashboard " & s.Last(), String.Join("", Universe.Take(8).Select(Function(x) "<p>" & x & " " & Scalar(x, "last", NowEastern()) & "</p>"))), "text/html")
        f("get_news") = Function(r, s) New Reply(Html("News for " & s(1), String.Join("", Headlines(r.Root, SymbolList(s(1)), 10, MarketDay().AddDays(-7), MarketDay()).Select(Function(n) "<p><b>" & CStr(n("Title")) & "</b><br/>" & CStr(n("Body")) & "</p>"))), "text/html")
        f("get_benzinga_news") = AddressOf News
        f("get_benzinga_news_article") = AddressOf News
        f("benzinga_auth") = Function(r, s) Text(If(String.IsNullOrEmpty(CStr(JObject.Parse(If(r.Body, "{}"))("UserName"))), "false", "true"))
        For Each name In {"Charting", "Charting1", "CandleCharting"}
            f(name) = Function(r, s)
                          Dim syms = SymbolList(If(s.Length > 1, s(1), "SPY"))
                          Return New Reply(Html("Chart " & String.Join(", ", syms), "", Closes(syms.FirstOrDefault(), TradingDays(MarketDay().AddYears(-1), MarketDay()))), "text/html")
                      End Function
        Next
        f("secondpartofstocktwitsurl") = Function(r, s) Text(r.Root & "api/Charting/SPY")
        f("stock_twits_access_code") = Function(r, s) Text(If(s.Length > 1, "tok" & CInt(Frac(s(1)) * 100000000).ToString("D8"), "NA"))
        f("singleLegTrade") = Function(r, s) Text($"Order ticket (not sent): {s(3)} {s(2)} {s(1)} {s(4)} {s(5)} via {s(6)}")
        f("singleLegTradeTradier") = Function(r, s) Text($"{r.Root}api/tradelink?class={s(1)}&symbol={s(2)}&quantity={s(3)}&side={s(4)}&type={s(5)}&option_symbol={s(6)}&price={s(7)}&stop={s(8)}&duration={s(9)}")
        ' multilegtradetradier/{type}/{option symbol}/{quantity}/{side} for four legs ("default" when unused)/{duration}/{price}.
        f("multilegtradetradier") = Function(r, s)
                                        If s.Length < 16 Then Return Text("NA")
                                        Dim legs = Enumerable.Range(0, 4).Where(Function(i) s(2 + 3 * i) <> "default").Select(Function(i) $"&option_symbol[{i}]={Uri.EscapeDataString(s(2 + 3 * i))}&quantity[{i}]={s(3 + 3 * i)}&side[{i}]={s(4 + 3 * i)}")
                                        Return Text($"{r.Root}api/tradelink?class=multileg&type={s(1).ToLower()}&duration={s(14)}&price={s(15)}" & String.Join("", legs))
                                    End Function
        f("tradelink") = Function(r, s) New Reply(Html("Trade ticket", String.Join("", r.Query.AllKeys.Select(Function(k) $"<p>{k}: {r.Q(k)}</p>"))), "text/html")

        ' Prices over dates.
        f("Historical") = Function(r, s)
                              Dim d As Date
                              If s.Length < 4 OrElse Not IsSymbol(s(1)) OrElse Not ParseDate(s(2), d) OrElse d > MarketDay() Then Return Text("NA")
                              If s.Length > 4 AndAlso s(4).ToLower() = "no" AndAlso Not IsTradingDay(d) Then Return Text("NA")
                              Dim b = Bar(s(1), LastTradingDay(d)), field = s(3).ToLowerInvariant()
                              Dim i = {"open", "high", "low", "close", "volume"}.ToList().IndexOf(field)
                              Return Text(If(i >= 0, Num(b(i)), If(field = "adj-close", Num(b(3)), Scalar(s(1), field, d))))
                          End Function
        f("StockReturn") = Function(r, s) Over(s, Function(p, dd)
                                                       Dim total = p.Last() / p.First() - 1
                                                       Return If(s.Any(Function(x) x.ToLower().StartsWith("annualized")), Math.Pow(1 + total, 365.0 / Math.Max(1, (dd.Last() - dd.First()).TotalDays)) - 1, total)
                                                   End Function)
        f("Drawdown") = Function(r, s) Over(s, Function(p, dd) MaxDrawdown(p))
        f("VolumeAverage") = Function(r, s) Over(s, Function(p, dd) dd.Average(Function(x) Bar(s(1), x)(4)))
        f("DividendBetweenTwoDates") = Function(r, s) Over(s, Function(p, dd) dd.Where(Function(x) x.Day <= 7 AndAlso x.Month Mod 3 = 0 AndAlso x.DayOfWeek = DayOfWeek.Friday).Sum(Function(x) Close(s(1), x) * 0.005))
        f("CustomBeta") = Function(r, s) Over(s, Function(p, dd) Covariance(Returns(p), Returns(Closes(s(2), dd))) / Math.Max(0.0000001, Math.Pow(StdDev(Returns(Closes(s(2), dd))), 2)))
        f("StockReturnCorelationLastOneYear") = Function(r, s)
                                                    If s.Length < 3 OrElse Not IsSymbol(s(1)) OrElse Not IsSymbol(s(2)) Then Return Text("NA")
                                                    Dim dd = TradingDays(MarketDay().AddYears(-1), MarketDay())
                                                    Dim a = Returns(Closes(s(1), dd)), b = Returns(Closes(s(2), dd))
                                                    Return Text(Num(Covariance(a, b) / (StdDev(a) * StdDev(b))))
                                                End Function
        For Each name In {"xweekhigh", "xweeklow", "xdayhigh", "xdaylow", "closehistoricalxmonthsago"}
            f(name) = Function(r, s)
                          If s.Length < 3 OrElse Not IsSymbol(s(1)) Then Return Text("NA")
                          Dim n = CInt(Val(s(2))), k = s(0).ToLowerInvariant()
                          If k.Contains("months") Then Return Text(Num(Close(s(1), LastTradingDay(MarketDay().AddMonths(-n)))))
                          Dim p = Closes(s(1), TradingDays(MarketDay().AddDays(-If(k.Contains("week"), 7 * n, n * 7 / 5)), MarketDay()))
                          Return Text(Num(If(k.EndsWith("high"), p.Max(), p.Min())))
                      End Function
        Next
        f("mxls_db_query") = Function(r, s)
                                 ' mxls_db_query/{db}/{symbol}/{field}/{max|min|average|sum|standarddeviation|growth}/{from}/{to} or /{periods}
                                 If s.Length < 5 OrElse Not IsSymbol(s(2)) Then Return Text("NA")
                                 Dim dates = DatesIn(s)
                                 If Not s(1).ToLower().StartsWith("hist") OrElse dates.Count < 2 Then Return Text(Figure({s(3) & " " & s(4), s(2)}))
                                 Dim i = Math.Max(0, {"open", "high", "low", "close", "volume"}.ToList().IndexOf(s(3).ToLower()))
                                 Dim v = TradingDays(dates(0), dates(1)).Select(Function(x) Bar(s(2), x)(i)).ToArray()
                                 If v.Length = 0 Then Return Text("NA")
                                 Select Case s(4).ToLowerInvariant()
                                     Case "max" : Return Text(Num(v.Max()))
                                     Case "min" : Return Text(Num(v.Min()))
                                     Case "sum" : Return Text(Num(v.Sum()))
                                     Case "standarddeviation" : Return Text(Num(StdDev(Returns(v)) * Math.Sqrt(252)))
                                 End Select
                                 Return Text(Num(v.Average()))
                             End Function
        f("GetTechFunction") = Function(r, s)
                                   ' GetTechFunction/{CODE}/{symbol}/{days}[/{date}/{series}]
                                   If s.Length < 4 OrElse Not IsSymbol(s(2)) Then Return Text("NA")
                                   Dim n = Math.Max(2, CInt(Val(s(3)))), dates = DatesIn(s), last = If(dates.Count > 0, dates(0), MarketDay())
                                   Dim p = Closes(s(2), TradingDays(last.AddDays(-n * 3), last))
                                   Select Case s(1).ToUpperInvariant()
                                       Case "SMA", "MA" : Return Text(Num(p.Skip(Math.Max(0, p.Length - n)).Average()))
                                       Case "EMA" : Return Text(Num(Ema(p, n)))
                                       Case "RSI" : Return Text(Num(Rsi(p, n)))
                                   End Select
                                   Return Text(Scalar(s(2), s(1), last))
                               End Function
        f("getMarketDates") = Function(r, s)
                                  Dim dates = DatesIn(s)
                                  If dates.Count < 2 Then Return Text("NA")
                                  Return Text(String.Join(vbLf, TradingDays(dates(0), dates(1)).Select(Function(x) x.ToString("yyyy-MM-dd", Inv))))
                              End Function
        f("isMarketOpen") = Function(r, s)
                                Dim dates = DatesIn(s)
                                Return Text(If(dates.Count = 0, "NA", If(IsTradingDay(dates(0)), "yes", "no")))
                            End Function
        f("get_next_expiry_strike") = Function(r, s)
                                          ' get_next_expiry_strike/{symbol}/{offset}/expiry: 0 the next monthly expiration, 1 the one after, minus1 the last one before today.
                                          ' get_next_expiry_strike/{symbol}/above_{price}_{k}|below_{price}_{k}|near_{price}/strike/{expiry|0}: the k-th strike above or below the price, or the nearest.
                                          If s.Length < 3 OrElse Not IsSymbol(s(1)) Then Return Text("NA")
                                          If s.Length > 3 AndAlso s(3).ToLower() = "strike" Then
                                              Dim m = Regex.Match(s(2), "^(above|below|near)_([0-9.]+)(?:_(\d+))?$", RegexOptions.IgnoreCase)
                                              If Not m.Success Then Return Text("NA")
                                              Dim p = Val(m.Groups(2).Value), stepSize = StrikeStep(p), k = Val(m.Groups(3).Value)
                                              Select Case m.Groups(1).Value.ToLowerInvariant()
                                                  Case "above" : Return Text(Num((Math.Floor(p / stepSize) + k) * stepSize))
                                                  Case "below" : Return Text(Num((Math.Ceiling(p / stepSize) - k) * stepSize))
                                              End Select
                                              Return Text(Num(Math.Round(p / stepSize) * stepSize))
                                          End If
                                          Dim all = Expirations(MarketDay().AddMonths(-3)).Concat(Expirations(MarketDay())).Where(AddressOf IsMonthly).Distinct().OrderBy(Function(x) x).ToList()
                                          Dim i = all.FindIndex(Function(x) x >= MarketDay()) + CInt(Val(s(2).ToLowerInvariant().Replace("minus", "-")))
                                          Return Text(If(i < 0 OrElse i >= all.Count, "NA", all(i).ToString("yyyy-MM-dd", Inv)))
                                      End Function
        f("optionGreeks") = Function(r, s)
                                Dim under = "", expiry As Date, isCall As Boolean, strike As Double
                                If s.Length > 2 AndAlso ParseOption(s(1), under, expiry, isCall, strike) Then
                                    Dim o = OptionValues(under, expiry, isCall, strike, If(DatesIn(s).Count > 0, DatesIn(s)(0), MarketDay()))
                                    If o.ContainsKey(s(2).ToLower()) Then Return Text(Num(o(s(2).ToLower())))
                                End If
                                Return Text(Figure(s))
                            End Function

        ' Tables (CSV, first row the header).
        For Each name In {"mult_periodicity", "mult_periodicity1", "mult"}
            f(name) = AddressOf PriceTable
        Next
        f("dayPrice_d_mult") = Function(r, s)
                                   Dim syms = SymbolList(If(s.Length > 1, s(1), "")), now = NowEastern(), day = LastSessionDay(now)
                                   Dim times = Enumerable.Range(0, 79).Select(Function(i) day.AddMinutes(570 + 5 * i)).Where(Function(t) t <= now OrElse day < now.Date).ToList()
                                   Return CsvReply({"Date"}.Concat(syms), times.Select(Function(t) Row({CObj(t.ToString("yyyy-MM-dd HH:mm", Inv))}.Concat(syms.Select(Function(x) CObj(PriceAt(x, t)))).ToArray())))
                               End Function
        f("1YearPrice_d_mult") = Function(r, s)
                                     ' 1YearPrice_d_mult/{A+B}[/{n}]: the closes of a year, or of the last n trading days.
                                     Dim syms = SymbolList(If(s.Length > 1, s(1), "")), n = CInt(Val(If(s.Length > 2, s(2), "0")))
                                     Dim days = TradingDays(If(n > 0, MarketDay().AddDays(-2 * n - 7), MarketDay().AddYears(-1)), MarketDay())
                                     Return CsvReply({"Date"}.Concat(syms), days.Skip(If(n > 0, Math.Max(0, days.Count - n), 0)).Select(Function(d) Row({CObj(d)}.Concat(syms.Select(Function(x) CObj(Close(x, d)))).ToArray())))
                                 End Function
        f("div_history") = Function(r, s) CsvReply({"Symbol", "Ex-Date", "Amount"}, SymbolList(If(s.Length > 1, s(1), "")).SelectMany(Function(x)
            Return TradingDays(MarketDay().AddYears(-3), MarketDay()).Where(Function(d) d.Month Mod 3 = 0 AndAlso d.Day <= 7 AndAlso d.DayOfWeek = DayOfWeek.Friday).Select(Function(d) Row(x, d, Close(x, d) * 0.005))
        End Function))
        f("split_history") = Function(r, s) CsvReply({"Symbol", "Date", "Ratio"}, SymbolList(If(s.Length > 1, s(1), "")).Where(Function(x) Frac(x & "|split") < 0.3).Select(Function(x) Row(x, MarketDay().AddDays(-CInt(Frac(x) * 1500)), "2:1")))
        For Each name In Statements.Keys.Concat({"AllFundamental"})
            f(name) = AddressOf Statement
        Next
        f("getFundamentalValue") = Function(r, s)
                                       ' getFundamentalValue/{symbol}/{code}/{dimension}/{year}/{quarter}
                                       If s.Length < 5 OrElse Not IsSymbol(s(1)) OrElse Val(s(4)) < 1990 OrElse Val(s(4)) > MarketDay().Year Then Return Text("NA")
                                       Dim q = Math.Min(4, Math.Max(1, CInt(Val(If(s.Length > 5, s(5), "4")))))
                                       Return Text(Scalar(s(1), s(2), New Date(CInt(Val(s(4))), q * 3, 28)))
                                   End Function
        f("sf_data_all") = Function(r, s)
                               If s.Length < 2 OrElse Not IsSymbol(s(1)) Then Return Text("NA")
                               Dim lines = From code In {"REVENUE", "NETINC", "EBITDA", "EPS", "ASSETS", "DEBT", "EQUITY", "CASHNEQ", "FCF", "DIVYIELD", "EV", "MARKETCAP", "PRICE", "SHARESBAS", "PE", "PB", "ROE"}
                                           From dimension In {"MRQ", "MRY"} From y In Enumerable.Range(MarketDay().Year - 5, 5) From q In Enumerable.Range(1, 4)
                                           Select $"{s(1).ToUpper()}_{code}_{dimension},{code},{y},{q},{Scalar(s(1), code, New Date(y, q * 3, 28))}"
                               Return Text(String.Join(vbLf, lines))
                           End Function
        f("historicalOptionChain") = Function(r, s)
                                         Dim dates = DatesIn(s)
                                         If s.Length < 2 OrElse Not IsSymbol(s(1)) Then Return CsvReply({"Error"}, {Row("invalid symbol")})
                                         Dim d = If(dates.Count > 0, dates(0), MarketDay()), p = Close(s(1), LastTradingDay(d))
                                         Return CsvReply({"Symbol", "Expiration", "Strike", "Type", "Last", "Bid", "Ask", "ImpliedVolatility", "Delta", "OpenInterest"},
                                             From e In Expirations(d).Where(AddressOf IsMonthly).Take(3) From k In Strikes(p) From c In {True, False}
                                             Let o = OptionValues(s(1), e, c, k, d) Select Row(OptionSymbol(s(1), e, c, k), e, k, If(c, "Call", "Put"), o("last"), o("bid"), o("ask"), o("impvol"), o("delta"), o("openinterest")))
                                     End Function
        f("OptionPricing") = Function(r, s) CsvReply({"Symbol", "Last", "Expiration", "Strike", "Call", "Put", "ImpliedVolatility"}, SymbolList(If(s.Length > 1, s(1), "")).Select(Function(x)
            Dim e = Expirations(MarketDay()).First(AddressOf IsMonthly), p = Close(x, LastTradingDay(MarketDay())), k = Math.Round(p / StrikeStep(p)) * StrikeStep(p)
            Return Row(x, p, e, k, OptionValues(x, e, True, k, MarketDay())("last"), OptionValues(x, e, False, k, MarketDay())("last"), Volatility(x))
        End Function))
        For Each name In {"getETFInfo", "getFundInfo"}
            f(name) = Function(r, s)
                          If s.Length > 2 AndAlso s(2).ToLower() = "holdings" Then
                              If Not IsSymbol(s(1)) Then Return CsvReply({"Symbol"}, {})
                              Dim held = Universe.OrderBy(Function(x) Frac(s(1) & x)).Take(10).ToList(), total = held.Sum(Function(x) Frac(s(1) & "|" & x) + 0.2)
                              Return CsvReply({"Symbol", "Name", "Weight"}, held.Select(Function(x) Row(x, CompanyName(x), (Frac(s(1) & "|" & x) + 0.2) / total)))
                          End If
                          Return Text(Figure(s))
                      End Function
        Next
        f("TechFilters") = Function(r, s)
                               Dim over = s.Any(Function(x) x.ToLower().Contains("overbought"))
                               Dim rows = From x In Universe Let v = Rsi(Closes(x, TradingDays(MarketDay().AddDays(-40), MarketDay())), 14) Where If(over, v >= 55, v <= 45) Select Row(x, CompanyName(x), v, Close(x, LastTradingDay(MarketDay())))
                               Return CsvReply({"Symbol", "Name", "RSI", "Last"}, rows)
                           End Function
        f("symbol_lookup") = Function(r, s)
                                 Dim q = If(s.Length > 1, s(1), "").ToUpperInvariant()
                                 Dim hits = Universe.Where(Function(x) q <> "" AndAlso (x.Contains(q) OrElse CompanyName(x).ToUpperInvariant().Contains(q))).ToList()
                                 If hits.Count = 0 AndAlso IsSymbol(q) Then hits.Add(q)
                                 Return CsvReply({"Symbol", "Name", "Exchange"}, hits.Select(Function(x) Row(x, CompanyName(x), Exchange(x))))
                             End Function
        f("earnings_by_date") = Function(r, s)
                                    Dim key = If(s.Length > 1, s(1), "")
                                    Return CsvReply({"Symbol", "Name", "Time", "EPS Estimate"}, Universe.Where(Function(x) Frac(x & "|" & key) < 0.25).Select(Function(x) Row(x, CompanyName(x), Scalar(x, "earningstime", MarketDay()), Val(Scalar(x, "eps", MarketDay())))))
                                End Function
        For Each name In {"dividends_yesterday", "upcoming_dividend_dates", "EarningsOpportunitiesNext7Days", "EarningsRunUpAnalysis"}
            f(name) = Function(r, s)
                          Dim k = s(0).ToLowerInvariant(), today = LastTradingDay(MarketDay())
                          Dim picked = Universe.Where(Function(x) Frac(x & "|" & k & today.ToString("yyyyMMdd", Inv)) < 0.3)
                          Dim onDay = Function(x As String) today.AddDays(If(k.Contains("yesterday"), -1, 1 + CInt(Frac(x & k) * 6)))
                          Return CsvReply({"Symbol", "Name", "Date", If(k.Contains("dividend"), "Amount", "Return 1M"), "Last"},
                                          picked.Select(Function(x) Row(x, CompanyName(x), onDay(x), If(k.Contains("dividend"), Close(x, today) * 0.005, Close(x, today) / Close(x, today.AddMonths(-1)) - 1), Close(x, today))))
                      End Function
        Next

        ' Analytics: guru screens, uptrend/downtrend, economic data, portfolio, charts.
        f("gs") = Function(r, s)
                      Dim id = If(s.Length > 1, s(1), "")
                      Dim rows = From x In Universe Let score = Frac(x & "|gs|" & id) Where score > 0.5 Order By score Descending Select Row(x, CompanyName(x), Sector(x), Close(x, LastTradingDay(MarketDay())), Math.Round(score * 100, 1))
                      Dim info As New JObject From {{"line1", "Screen " & id}, {"line2", "Stocks scoring above 50 on the " & id & " criteria"}, {"line3", "As of " & LastTradingDay(MarketDay()).ToString("yyyy-MM-dd", Inv)}}
                      Return New Reply(New JArray(info, Csv({"Symbol", "Name", "Sector", "Price", "Score"}, rows)).ToString(Formatting.None), "application/json")
                  End Function
        f("b_ud_trend") = AddressOf Trend
        f("b_ud_status") = Function(r, s) CsvReply({"Symbol", "Trend", "Signal", "Close"}, Universe.Select(Function(x)
            Dim t = TrendSeries(x)
            Return Row(x, t.Last().Item3, t.Last().Item4, t.Last().Item2)
        End Function))
        f("b_ud_trend_chart") = Function(r, s) If(s.Length > 1 AndAlso IsSymbol(s(1)), New Reply(ChartPng(s(1) & " trend", TrendSeries(s(1)).Select(Function(t) t.Item2).ToList()), "image/png"), New Reply("invalid symbol", status:=404))
        f("stockchart") = Function(r, s) If(s.Length > 1 AndAlso IsSymbol(s(1)), New Reply(ChartPng(s(1), Closes(s(1), TradingDays(MarketDay().AddYears(-1), MarketDay()))), "image/png"), New Reply("invalid symbol", status:=404))
        f("geteconomicobservations") = AddressOf Economic
        f("portfolio") = AddressOf Portfolio
        f("report") = Function(r, s) New Reply(Html("Efficient frontier report", "<p>" & String.Join(" / ", s.Skip(1)) & "</p>"), "text/html")
        Return f
    End Function

    ''' <summary>A figure over the trading days between the path's first two dates; symbol second segment.</summary>
    Private Function Over(s As String(), rule As Func(Of Double(), List(Of Date), Double)) As Reply
        Dim dates = DatesIn(s)
        If s.Length < 2 OrElse Not IsSymbol(s(1)) OrElse dates.Count < 2 Then Return Text("NA")
        Dim dd = TradingDays(dates(0), dates(1))
        If dd.Count < 2 Then Return Text("NA")
        Return Text(Num(rule(Closes(s(1), dd), dd)))
    End Function

    ''' <summary>GroupCall2 POST {"routes":[url, ...]}: {"response":[{route: answer}, ...]}.</summary>
    Private Function GroupCall(r As Req, s As String()) As Reply
        Dim routes = JObject.Parse(r.Body)("routes").Values(Of String)()
        Dim list As New JArray()
        For Each route In routes
            Dim path = If(route.Contains("://"), New Uri(route).AbsolutePath, route)
            If Not path.StartsWith("/api/") Then path = "/api/" & path.TrimStart("/"c)
            Dim one = Handle(New Req With {.Method = "GET", .Path = Uri.UnescapeDataString(path), .Root = r.Root, .Query = New Specialized.NameValueCollection()})
            list.Add(New JObject From {{route, System.Text.Encoding.UTF8.GetString(one.Data)}})
        Next
        Return New Reply(New JObject From {{"response", list}}.ToString(Formatting.None), "application/json")
    End Function

    ''' <summary>list_dict/list_dict_tops|list_dict_benchmarks: a single-quoted JSON object of list name to title.</summary>
    Private Function ListDict(r As Req, s As String()) As Reply
        Dim names As IEnumerable(Of String)
        If s.Length > 1 AndAlso s(1).ToLower().Contains("benchmark") Then
            names = Universe.Select(AddressOf Sector).Distinct().Select(Function(x) x.ToLower().Replace(" ", "_"))
        Else
            names = From ex In {"nyse", "nasdaq", "nyse_mkt"} From kind In {"top_gainers", "top_losers", "ma"} Select ex & "_" & kind
        End If
        Return Text("{" & String.Join(", ", names.Select(Function(n) $"'{n}': '{Globalization.CultureInfo.InvariantCulture.TextInfo.ToTitleCase(n.Replace("_", " "))}'")) & "}")
    End Function

    ''' <summary>A list by name: {exchange}_top_gainers|top_losers|ma (most active), a sector name, or the whole universe.</summary>
    Private Function Movers(name As String) As Reply
        Dim k = name.ToLowerInvariant(), today = LastTradingDay(NowEastern())
        Dim picked = Universe.AsEnumerable()
        If k.StartsWith("nyse_mkt") Then
            picked = picked.Where(Function(x) Exchange(x) = "NYSE American")
        ElseIf k.StartsWith("nyse") OrElse k.StartsWith("nasdaq") Then
            picked = picked.Where(Function(x) Exchange(x).ToLower() = k.Split("_"c)(0))
        ElseIf Universe.Any(Function(x) Sector(x).ToLower().Replace(" ", "_") = k) Then
            picked = picked.Where(Function(x) Sector(x).ToLower().Replace(" ", "_") = k)
        End If
        Dim change = Function(x As String) Close(x, today) / Close(x, LastTradingDay(today.AddDays(-1))) - 1
        picked = If(k.Contains("losers"), picked.OrderBy(change), If(k.EndsWith("_ma") OrElse k.Contains("active"), picked.OrderByDescending(Function(x) Bar(x, today)(4)), picked.OrderByDescending(change)))
        Return CsvReply({"Symbol", "Name", "Last", "Change", "Change %", "Volume"}, picked.Select(Function(x) Row(x, CompanyName(x), Close(x, today), Close(x, today) - Close(x, LastTradingDay(today.AddDays(-1))), change(x), Bar(x, today)(4))))
    End Function

    ''' <summary>unusual*Scan*/...: option contracts of the universe ranked by the scan's measure; the first number in the path is the row count.</summary>
    Private Function Unusual(s As String()) As Reply
        Dim n = CInt(Val(If(s.Skip(1).FirstOrDefault(Function(x) IsNumeric(x)), "10"))), k = String.Join("/", s).ToLowerInvariant(), today = LastTradingDay(MarketDay())
        Dim putsOnly = s.Any(Function(x) {"put", "p"}.Contains(x.ToLower())), callsOnly = s.Any(Function(x) {"call", "c"}.Contains(x.ToLower()))
        Dim rows = From x In Universe From c In {True, False} Where Not (putsOnly AndAlso c) AndAlso Not (callsOnly AndAlso Not c)
                   Let e = Expirations(today).First(AddressOf IsMonthly), p = Close(x, today), strike = Math.Round(p / StrikeStep(p)) * StrikeStep(p)
                   Let o = OptionValues(x, e, c, strike, today), vol = Math.Round(o("volume") * (0.5 + 3 * Frac(x & c & today.ToString("yyyyMMdd", Inv))))
                   Let measure = If(k.Contains("oi") AndAlso Not k.Contains("vol"), o("openinterest"), If(k.Contains("vol_oi") OrElse k.Contains("voloi"), vol / Math.Max(1, o("openinterest")), vol))
                   Order By measure Descending Select Row(OptionSymbol(x, e, c, strike), x, If(c, "Call", "Put"), e, strike, o("last"), vol, o("openinterest"), vol / Math.Max(1, o("openinterest")))
        Return CsvReply({"Symbol", "Underlying", "Type", "Expiration", "Strike", "Last", "Volume", "OpenInterest", "Vol/OI"}, rows.Take(Math.Max(1, n)))
    End Function

    ''' <summary>mult_periodicity[1]/from/{d1}/to/{d2}/{A+B}/{daily|weekly|monthly|quarterly|yearly}[/{ohlcva letters}] and mult/from/{d1}/to/{d2}/{A+B}.</summary>
    Private Function PriceTable(r As Req, s As String()) As Reply
        Dim dates = DatesIn(s), tail = s.SkipWhile(Function(x) x.ToLower() <> "to").Skip(2).ToArray()
        If dates.Count < 2 OrElse tail.Length = 0 Then Return CsvReply({"Error"}, {Row("check the dates and symbols")})
        Dim syms = SymbolList(tail(0)), period = If(tail.Length > 1, tail(1).ToLowerInvariant(), "daily")
        Dim letters = If(tail.Length > 2, tail(2).ToLowerInvariant(), "ohlcva")
        Dim names = {"Open", "High", "Low", "Close", "Volume", "Adj Close"}, index = "ohlcva"
        Dim key As Func(Of Date, Integer) = Function(d) If(period.StartsWith("week"), d.Year * 100 + Globalization.CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Monday),
                                                          If(period.StartsWith("month"), d.Year * 100 + d.Month, If(period.StartsWith("quarter"), d.Year * 10 + (d.Month + 2) \ 3, If(period.StartsWith("year"), d.Year, CInt(d.ToOADate())))))
        Dim days = TradingDays(dates(0), dates(1)).GroupBy(key).Select(Function(g) g.Last()).ToList()
        Dim header = {"Date"}.Concat(From x In syms From c In letters Where index.Contains(c) Select x & "-" & names(index.IndexOf(c)))
        Return CsvReply(header, days.Select(Function(d) Row({CObj(d)}.Concat(From x In syms From c In letters Where index.Contains(c) Let b = Bar(x, d) Select CObj(b(Math.Min(3, index.IndexOf(c)) + If(c = "v"c, 1, 0)))).ToArray())))
    End Function

    ''' <summary>{Statement}/{symbol}/{y|q}: line items by the last five years or eight quarters.</summary>
    Private Function Statement(r As Req, s As String()) As Reply
        If s.Length < 2 OrElse Not IsSymbol(s(1)) Then Return CsvReply({"Error"}, {Row("invalid symbol")})
        Dim quarterly = s.Length > 2 AndAlso s(2).ToLower() = "q"
        Dim ends = Enumerable.Range(1, If(quarterly, 8, 5)).Select(Function(i) If(quarterly, New Date(MarketDay().Year, ((MarketDay().Month - 1) \ 3) * 3 + 1, 1).AddMonths(-3 * (i - 1)).AddDays(-1), New Date(MarketDay().Year - i, 12, 31))).ToList()
        Dim items = If(Statements.ContainsKey(s(0)), Statements(s(0)), Statements.Values.SelectMany(Function(x) x).ToArray())
        Return CsvReply({"Item"}.Concat(ends.Select(Function(e) e.ToString("yyyy-MM-dd", Inv))), items.Select(Function(item) Row({CObj(item)}.Concat(ends.Select(Function(e) CObj(Val(Scalar(s(1), item, e))))).ToArray())))
    End Function

    ''' <summary>Daily closes of the last 120 trading days with the trend (close against its 20-day mean) and the signal on each change.</summary>
    Private Function TrendSeries(sym As String) As List(Of Tuple(Of Date, Double, String, String))
        Dim days = TradingDays(MarketDay().AddDays(-200), MarketDay()), p = Closes(sym, days), list As New List(Of Tuple(Of Date, Double, String, String))
        For i = 20 To p.Length - 1
            Dim trend = If(p(i) >= p.Skip(i - 20).Take(20).Average(), "Uptrend", "Downtrend")
            Dim signal = If(list.Count = 0 OrElse list.Last().Item3 = trend, "Hold", If(trend = "Uptrend", "Buy", "Sell"))
            list.Add(Tuple.Create(days(i), p(i), trend, signal))
        Next
        Return list
    End Function

    ''' <summary>b_ud_trend/{symbol}/series|trend_snapshot|trendlast|signallast|trendmax|trendmin.</summary>
    Private Function Trend(r As Req, s As String()) As Reply
        If s.Length < 3 OrElse Not IsSymbol(s(1)) Then Return Text("NA")
        Dim t = TrendSeries(s(1)), last = t.Last()
        Dim run = t.AsEnumerable().Reverse().TakeWhile(Function(x) x.Item3 = last.Item3).ToList()
        Select Case s(2).ToLowerInvariant()
            Case "series" : Return CsvReply({"Date", "Close", "Trend", "Signal"}, t.Select(Function(x) Row(x.Item1, x.Item2, x.Item3, x.Item4)))
            Case "trend_snapshot" : Return CsvReply({"Symbol", "Trend", "Since", "Close", "Trend High", "Trend Low"}, {Row(s(1).ToUpper(), last.Item3, run.Last().Item1, last.Item2, run.Max(Function(x) x.Item2), run.Min(Function(x) x.Item2))})
            Case "trendlast" : Return Text(last.Item3)
            Case "signallast" : Return Text(t.LastOrDefault(Function(x) x.Item4 <> "Hold")?.Item4)
            Case "trendmax" : Return Text(Num(run.Max(Function(x) x.Item2)))
            Case "trendmin" : Return Text(Num(run.Min(Function(x) x.Item2)))
        End Select
        Return Text("NA")
    End Function

    ''' <summary>geteconomicobservations/{series}/US/{a0|none}/{a1|none}: status JSON, observations a0..a1 JSON, or the value at a0 (latest when none).</summary>
    Private Function Economic(r As Req, s As String()) As Reply
        If s.Length < 5 Then Return Text("NA")
        Dim series = s(1), level = 1 + 300 * Frac(series)
        Dim value = Function(d As Date) Math.Round(level * (1 + 0.002 * ((d.Year - 2020) * 12 + d.Month)) * (1 + 0.01 * Math.Sin(d.Month + Seed(series))), 3)
        Dim monthStart = New Date(MarketDay().Year, MarketDay().Month, 1).AddMonths(-1)
        If s(3).ToLower() = "status" Then
            Return New Reply(New JObject From {{"fieldId", series}, {"frequency", "Monthly"}, {"last_updated", monthStart.AddDays(14).ToString("yyyy-MM-dd", Inv)}, {"name", series},
                                               {"seasonal_adjustment", "Seasonally Adjusted"}, {"unit", "Index"}}.ToString(Formatting.None), "application/json")
        End If
        Dim a0, a1 As Date
        Dim hasA0 = Date.TryParse(s(3), Inv, Globalization.DateTimeStyles.None, a0), hasA1 = Date.TryParse(s(4), Inv, Globalization.DateTimeStyles.None, a1)
        If s(3) <> "none" AndAlso Not hasA0 Then Return Text("NA")
        If hasA1 Then
            Dim months = Enumerable.Range(0, Math.Max(0, (a1.Year - a0.Year) * 12 + a1.Month - a0.Month + 1)).Select(Function(i) New Date(a0.Year, a0.Month, 1).AddMonths(i)).Where(Function(d) d <= monthStart)
            Return New Reply(New JArray(months.Select(Function(d) New JObject From {{"date", d.ToString("yyyy-MM-dd", Inv)}, {"value", Num(value(d))}})).ToString(Formatting.None), "application/json")
        End If
        Return Text(Num(value(If(hasA0 AndAlso a0 < monthStart, New Date(a0.Year, a0.Month, 1), monthStart))))
    End Function

    ''' <summary>portfolio/{measure}/{period months}/{risk-free rate}/{third}/... POST {symbol: weight}: the measure over the portfolio's monthly returns.</summary>
    Private Function Portfolio(r As Req, s As String()) As Reply
        Dim weights = JsonConvert.DeserializeObject(Of Dictionary(Of String, Double))(r.Body)
        If weights Is Nothing OrElse weights.Count = 0 OrElse Not weights.Keys.All(AddressOf IsSymbol) Then Return New Reply("portfolio is not valid", status:=400)
        Dim kind = s(1).ToLowerInvariant(), months = Math.Max(3, CInt(Val(s(2)))), rf = Val(If(s.Length > 3, s(3), "0")) / 12, third = Val(If(s.Length > 4, s(4), "0"))
        Dim ends = Enumerable.Range(0, months + 1).Select(Function(i) LastTradingDay(New Date(MarketDay().Year, MarketDay().Month, 1).AddMonths(i - months).AddDays(-1))).ToList()
        Dim ret = Function(sym As String) Returns(Closes(sym, ends))
        Dim rp = Enumerable.Range(0, months).Select(Function(i) weights.Sum(Function(w) w.Value * ret(w.Key)(i))).ToArray()
        Dim mean = rp.Average(), sd = StdDev(rp), wealth = rp.Select(Function(x, i) rp.Take(i + 1).Aggregate(1.0, Function(a, b) a * (1 + b))).ToArray()
        Dim beta = Covariance(rp, ret("SPY")) / Math.Max(0.0000001, Math.Pow(StdDev(ret("SPY")), 2))
        Dim alpha = If(third > 0 AndAlso third < 1, third, 0.05), sorted = rp.OrderBy(Function(x) x).ToArray(), var = sorted(CInt(Math.Floor(alpha * (sorted.Length - 1))))
        Dim moment = Function(k As Integer) rp.Average(Function(x) Math.Pow((x - mean) / Math.Max(0.0000001, sd), k))
        Dim sharpe = Function(x As Double()) (x.Average() - rf) / Math.Max(0.0000001, StdDev(x)) * Math.Sqrt(12)
        Select Case kind
            Case "sharpe", "sharpe_ex_post", "sharpe_ex_ante" : Return Text(Num(sharpe(rp)))
            Case "sortino" : Return Text(Num((mean - rf) / Math.Max(0.0000001, Math.Sqrt(rp.Average(Function(x) Math.Pow(Math.Min(0, x - rf), 2)))) * Math.Sqrt(12)))
            Case "monthly_mean_returns" : Return Text(Num(mean))
            Case "annualized_mean_returns" : Return Text(Num(Math.Pow(1 + mean, 12) - 1))
            Case "valueatrisk_historical" : Return Text(Num(var))
            Case "valueatrisk_conditional" : Return Text(Num(sorted.Where(Function(x) x <= var).Average()))
            Case "valueatrisk_gaussian", "valueatrisk_cf" : Return Text(Num(mean - 1.645 * sd))
            Case "portfolio_beta" : Return Text(Num(beta))
            Case "treynor_ratio" : Return Text(Num((Math.Pow(1 + mean, 12) - 1 - rf * 12) / beta))
            Case "positive_periods" : Return Text(rp.Count(Function(x) x > 0) & "/" & rp.Length)
            Case "maxdrawdown" : Return Text(Num(MaxDrawdown({1.0}.Concat(wealth).ToArray())))
            Case "cagr" : Return Text(Num(Math.Pow(wealth.Last(), 12.0 / months) - 1))
            Case "monthly_volatility" : Return Text(Num(sd))
            Case "annualized_volatility" : Return Text(Num(sd * Math.Sqrt(12)))
            Case "skewness" : Return Text(Num(moment(3)))
            Case "kurtosis" : Return Text(Num(moment(4) - 3))
            Case "wealth_index" : Return CsvReply({"Date", "Wealth Index"}, wealth.Select(Function(w, i) Row(ends(i + 1), w)))
            Case "monthly_returns" : Return CsvReply({"Date", "Return"}, rp.Select(Function(x, i) Row(ends(i + 1), x)))
            Case "drawdowns" : Return CsvReply({"Date", "Drawdown"}, wealth.Select(Function(w, i) Row(ends(i + 1), w / wealth.Take(i + 1).Concat({1.0}).Max() - 1)))
            Case "predictreturns" : Return CsvReply({"Symbol", "Predicted Monthly Return"}, weights.Keys.Select(Function(x) Row(x, ret(x).Average())))
        End Select
        ' Mixes of the portfolio's symbols, from its own weights toward each symbol alone.
        Dim mixes = Enumerable.Range(0, 21).Select(Function(i) weights.Keys.ToDictionary(Function(x) x, Function(x) weights(x) * (1 - Frac(x & i) * (i / 20.0)) + Frac(x & i) * (i / 20.0))).ToList()
        Dim stats = mixes.Select(Function(m)
                                     Dim total = m.Values.Sum()
                                     Dim series = Enumerable.Range(0, months).Select(Function(i) m.Sum(Function(w) w.Value / total * ret(w.Key)(i))).ToArray()
                                     Return Tuple.Create(m.ToDictionary(Function(w) w.Key, Function(w) w.Value / total), StdDev(series) * Math.Sqrt(12), Math.Pow(1 + series.Average(), 12) - 1, sharpe(series))
                                 End Function).ToList()
        Select Case kind
            Case "effecient_frontier_data" : Return CsvReply({"Risk", "Return", "Sharpe"}.Concat(weights.Keys), stats.Select(Function(x) Row({CObj(x.Item2), x.Item3, x.Item4}.Concat(x.Item1.Values.Cast(Of Object)()).ToArray())))
            Case "optimize" : Return CsvReply({"Symbol", "Weight"}, stats.OrderByDescending(Function(x) x.Item4).First().Item1.Select(Function(x) Row(x.Key, x.Value)))
            Case "effecient_frontier_chart" : Return New Reply(ChartPng("Efficient frontier: return by risk", stats.OrderBy(Function(x) x.Item2).Select(Function(x) x.Item3).ToList()), "image/png")
            Case "montecarlo_simulation" : Return New Reply(ChartPng("Monte Carlo: mean path", Enumerable.Range(0, 60).Select(Function(i) Math.Pow(1 + mean, i) * (1 + sd * Math.Sin(i / 3.0))).ToList()), "image/png")
            Case "effecient_frontier_report" : Return Text(r.Root & "api/report/" & String.Join("/", s.Skip(1)))
        End Select
        Return New Reply("unknown portfolio measure", status:=404)
    End Function

    ''' <summary>News items for symbols between two dates: title, author, time, link and body from the symbol's prices.</summary>
    Private Function Headlines(root As String, symbols As List(Of String), count As Integer, first As Date, last As Date) As List(Of JObject)
        If symbols.Count = 0 Then symbols = Universe.Take(5).ToList()
        Dim items = From d In TradingDays(first, last).AsEnumerable().Reverse() From x In symbols
                    Let change = Close(x, d) / Close(x, LastTradingDay(d.AddDays(-1))) - 1
                    Let id = CLng(Seed(x)) * 100000 + CLng(d.ToOADate())
                    Select New JObject From {{"Id", id}, {"Title", $"{x} {If(change >= 0, "gains", "falls")} {Math.Abs(change):P1} to {Close(x, d):0.00}"}, {"Author", "Market Desk"},
                                             {"CreationTime", d.AddHours(16)}, {"Url", $"{root}api/get_benzinga_news_article/{id}"}, {"Body", $"<p>{CompanyName(x)} closed at {Close(x, d):0.00} on {d:yyyy-MM-dd}, volume {Bar(x, d)(4):N0}.</p>"},
                                             {"Symbols", x}}
        Return items.Take(Math.Max(0, count)).ToList()
    End Function

    ''' <summary>POST get_benzinga_news/{symbols|none}/{page}/{pageSize}/{from|none}/{to|none} (JSON array of NewsModel), or get_benzinga_news_article/{id}.</summary>
    Private Function News(r As Req, s As String()) As Reply
        If s(0).EndsWith("article", StringComparison.OrdinalIgnoreCase) Then
            Dim id = CLng(Val(If(s.Length > 1, s(1), "0"))), sym = Universe.FirstOrDefault(Function(x) Seed(x) = id \ 100000), day = Date.FromOADate(Math.Max(1, id Mod 100000))
            Dim one = If(sym Is Nothing, Nothing, Headlines(r.Root, New List(Of String) From {sym}, 1, day, day).FirstOrDefault())
            Return If(one Is Nothing, New Reply("not found", status:=404), New Reply(one.ToString(Formatting.None), "application/json"))
        End If
        If s.Length < 6 Then Return New Reply("[]", "application/json")
        Dim first, last As Date
        If Not Date.TryParse(s(4), Inv, Globalization.DateTimeStyles.None, first) Then first = MarketDay().AddDays(-14)
        If Not Date.TryParse(s(5), Inv, Globalization.DateTimeStyles.None, last) Then last = MarketDay()
        If s(1) <> "none" AndAlso SymbolList(s(1)).Count = 0 Then Return New Reply("[]", "application/json")
        Dim page = CInt(Val(s(2))), size = CInt(Val(s(3)))
        Dim all = Headlines(r.Root, SymbolList(If(s(1) = "none", "", s(1))), (page + 1) * size, first, last)
        Return New Reply(New JArray(all.Skip(page * size)).ToString(Formatting.None), "application/json")
    End Function

    ''' <summary>The screeners' data file: one row a symbol of the universe with typed columns.</summary>
    Public Function ScreenerData(r As Req) As Reply
        Dim today = LastTradingDay(MarketDay())
        Return CsvReply({"Symbol", "Name", "Sector", "Exchange", "Price", "Market Cap", "PE Ratio", "Dividend Yield", "Return 1M", "Return 1Y", "Volatility 1Y"}, Universe.Select(Function(x)
            Dim year = Closes(x, TradingDays(today.AddYears(-1), today))
            Return Row(x, CompanyName(x), Sector(x), Exchange(x), Close(x, today), Val(Scalar(x, "marketcap", today)), Val(Scalar(x, "peratio", today)), Val(Scalar(x, "dividendyield", today)),
                       Close(x, today) / Close(x, LastTradingDay(today.AddMonths(-1))) - 1, year.Last() / year.First() - 1, StdDev(Returns(year)) * Math.Sqrt(252))
        End Function))
    End Function

    ''' <summary>The help hub's files: faqs.csv (Question, Category, Answer) from the data file beside this program, and
    ''' server_status.csv (Service, Status): each service that this server stands in for, "OK" while it answers.</summary>
    Public Function HelpFile(r As Req) As Reply
        If r.Path.EndsWith("faqs.csv", StringComparison.OrdinalIgnoreCase) Then Return New Reply(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "faqs.csv")), "text/csv")
        Return CsvReply({"Service", "Status"}, {"NorriRia backend", "QuoteMedia data, sign-in and stream", "Barchart ddfplus and OnDemand", "Intrinio", "StockTwits", "AI chat"}.Select(Function(x) Row(x, "OK")))
    End Function
End Module

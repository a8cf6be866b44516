' Part of the DataServer stand-in for the vendors' web services: the one deterministic rule that
' every answer is computed from. A symbol's characters give its price level, drift and volume; the
' date moves the price along a smooth daily walk; options are priced from their underlying by
' Black-Scholes; any other figure comes from a hash of the symbol and the metric's name.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions

Public Module Market
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly Epoch As New Date(2020, 1, 1)
    Private ReadOnly Eastern As TimeZoneInfo = FindEastern()

    ''' <summary>The symbols that list-shaped answers (movers, screens, scans) rank and filter.</summary>
    Public ReadOnly Universe As String() = {"AAPL", "MSFT", "AMZN", "GOOGL", "META", "NVDA", "TSLA", "JPM", "V", "JNJ", "WMT", "PG", "XOM", "KO", "PEP", "DIS",
        "NFLX", "INTC", "AMD", "CSCO", "ORCL", "IBM", "BA", "CAT", "GE", "MCD", "NKE", "PFE", "T", "VZ", "SPY", "QQQ"}
    Private ReadOnly Sectors As String() = {"Technology", "Health Care", "Financials", "Energy", "Industrials", "Consumer Staples", "Utilities", "Materials"}

    Private Function FindEastern() As TimeZoneInfo
        For Each id In {"America/New_York", "Eastern Standard Time"}
            Try
                Return TimeZoneInfo.FindSystemTimeZoneById(id)
            Catch
            End Try
        Next
        ' When neither zone id is found, the fallback has a fixed UTC-5 offset with no daylight
        ' saving, so in summer it is an hour off real New York time.
        Return TimeZoneInfo.CreateCustomTimeZone("ET", TimeSpan.FromHours(-5), "ET", "ET")
    End Function

    ''' <summary>A known symbol: letters, digits and . - ^ (with = $ @ and inner spaces for currency and option forms).</summary>
    Public Function IsSymbol(s As String) As Boolean
        Return s IsNot Nothing AndAlso Regex.IsMatch(s.Trim(), "^[A-Za-z0-9.\-^=$@][A-Za-z0-9.\-^=$@ ]{0,29}$")
    End Function

    Public Function Seed(s As String) As Integer
        Dim h = 0
        For i = 0 To s.Length - 1
            h += AscW(Char.ToUpperInvariant(s(i))) * (i + 1)
        Next
        Return h
    End Function

    ''' <summary>A number in [0, 1) fixed by the text (FNV-1a hash).</summary>
    Public Function Frac(key As String) As Double
        Dim h As UInteger = 2166136261UI
        For Each ch In key.ToUpperInvariant()
            h = CUInt((CULng(h Xor CUInt(AscW(ch))) * 16777619UL) And &HFFFFFFFFUL)
        Next
        Return h / 4294967296.0
    End Function

    Public Function NowEastern() As Date
        Return TimeZoneInfo.ConvertTimeFromUtc(Date.UtcNow, Eastern)
    End Function

    ''' <summary>The market's date (Eastern time).</summary>
    Public Function MarketDay() As Date
        Return NowEastern().Date
    End Function

    Public Function EasternOffset(t As Date) As String
        Dim o = Eastern.GetUtcOffset(t)
        Return If(o < TimeSpan.Zero, "-", "+") & o.Duration().ToString("hh\:mm")
    End Function

    ''' <summary>
    ''' Only weekends are excluded, so exchange holidays, on which real US markets are closed, count
    ''' here as trading days and get prices.
    ''' </summary>
    Public Function IsTradingDay(d As Date) As Boolean
        Return d.DayOfWeek <> DayOfWeek.Saturday AndAlso d.DayOfWeek <> DayOfWeek.Sunday
    End Function

    ''' <summary>The trading day on or before d.</summary>
    Public Function LastTradingDay(d As Date) As Date
        d = d.Date
        While Not IsTradingDay(d) : d = d.AddDays(-1) : End While
        Return d
    End Function

    ''' <summary>The latest session that has opened by t: t's trading day from 9:30 on, else the trading day before.</summary>
    Public Function LastSessionDay(t As Date) As Date
        Return LastTradingDay(If(t.TimeOfDay.TotalMinutes < 570, t.Date.AddDays(-1), t.Date))
    End Function

    Public Function TradingDays(first As Date, last As Date) As List(Of Date)
        Dim days As New List(Of Date)
        Dim d = first.Date
        While d <= last.Date AndAlso days.Count < 20000
            If IsTradingDay(d) Then days.Add(d)
            d = d.AddDays(1)
        End While
        Return days
    End Function

    ''' <summary>Closing price of a symbol on a day: level from its characters, a drift, two slow waves and a daily swing.</summary>
    Public Function Close(sym As String, d As Date) As Double
        Dim h = Seed(sym), t = (d.Date - Epoch).TotalDays
        Dim level = 15 + (h Mod 385) + (h Mod 100) / 100.0
        Dim drift = ((h Mod 11) - 5) / 36500.0
        Return Math.Round(level * Math.Exp(drift * t) * (1 + 0.08 * Math.Sin(t / 37 + h) + 0.03 * Math.Sin(t / 8.3 + h / 7.0) + 0.012 * Math.Sin(t * 1.7 + h)), 2)
    End Function

    ''' <summary>Open, high, low, close and volume of one day.</summary>
    Public Function Bar(sym As String, d As Date) As Double()
        Dim c = Close(sym, d), o = Close(sym, d.AddDays(-1))
        Dim f = Frac(sym & d.ToString("yyyyMMdd", Inv)), t = (d.Date - Epoch).TotalDays
        Dim v = Math.Round(100000.0 * (5 + Seed(sym) Mod 95) * (1 + 0.4 * Math.Sin(t / 5 + Seed(sym))))
        Return {o, Math.Round(Math.Max(o, c) * (1.002 + 0.01 * f), 2), Math.Round(Math.Min(o, c) * (0.998 - 0.01 * (1 - f)), 2), c, v}
    End Function

    ''' <summary>Price at a moment (Eastern time): the day's open walks to its close from 9:30 to 16:00.</summary>
    Public Function PriceAt(sym As String, t As Date) As Double
        Dim b = Bar(sym, t.Date)
        Dim f = Math.Min(1, Math.Max(0, (t.TimeOfDay.TotalMinutes - 570) / 390))
        Dim p = b(0) + (b(3) - b(0)) * f + (b(1) - b(2)) * 1.2 * f * (1 - f) * Math.Sin(t.TimeOfDay.TotalMinutes / 7 + Seed(sym))
        Return Math.Round(Math.Min(b(1), Math.Max(b(2), p)), 2)
    End Function

    ''' <summary>One intraday bar of the given minutes starting at t: open, high, low, close, volume, vwap.</summary>
    Public Function MinuteBar(sym As String, t As Date, minutes As Integer) As Double()
        Dim o = PriceAt(sym, t), c = PriceAt(sym, t.AddMinutes(minutes)), m = PriceAt(sym, t.AddMinutes(minutes / 2))
        Dim v = Math.Round(Bar(sym, t.Date)(4) / 390 * minutes * (0.6 + 0.8 * Frac(sym & t.ToString("yyyyMMddHHmm", Inv))))
        Return {o, Math.Max(Math.Max(o, c), m), Math.Min(Math.Min(o, c), m), c, v, Math.Round((o + c + m) / 3, 4)}
    End Function

    Public Function Closes(sym As String, days As IEnumerable(Of Date)) As Double()
        Return days.Select(Function(d) Close(sym, d)).ToArray()
    End Function

    Public Function Returns(prices As Double()) As Double()
        Return Enumerable.Range(1, Math.Max(0, prices.Length - 1)).Select(Function(i) prices(i) / prices(i - 1) - 1).ToArray()
    End Function

    Public Function StdDev(x As Double()) As Double
        If x.Length < 2 Then Return 0
        Dim m = x.Average()
        Return Math.Sqrt(x.Sum(Function(v) (v - m) ^ 2) / (x.Length - 1))
    End Function

    Public Function Covariance(x As Double(), y As Double()) As Double
        Dim n = Math.Min(x.Length, y.Length)
        If n < 2 Then Return 0
        Dim mx = x.Take(n).Average(), my = y.Take(n).Average()
        Return Enumerable.Range(0, n).Sum(Function(i) (x(i) - mx) * (y(i) - my)) / (n - 1)
    End Function

    ''' <summary>Largest fall from a running peak, as a negative fraction.</summary>
    Public Function MaxDrawdown(prices As Double()) As Double
        Dim peak = Double.MinValue, worst = 0.0
        For Each p In prices
            peak = Math.Max(peak, p)
            worst = Math.Min(worst, p / peak - 1)
        Next
        Return worst
    End Function

    Public Function Rsi(prices As Double(), n As Integer) As Double
        Dim r = Enumerable.Range(1, prices.Length - 1).Select(Function(i) prices(i) - prices(i - 1)).Skip(Math.Max(0, prices.Length - 1 - n)).ToArray()
        Dim up = r.Where(Function(x) x > 0).Sum(), down = -r.Where(Function(x) x < 0).Sum()
        Return If(down = 0, 100, 100 - 100 / (1 + up / down))
    End Function

    Public Function Ema(prices As Double(), n As Integer) As Double
        Dim k = 2.0 / (n + 1), e = prices(0)
        For Each p In prices.Skip(1) : e = p * k + e * (1 - k) : Next
        Return e
    End Function

    Public Function CompanyName(sym As String) As String
        Return sym.ToUpperInvariant() & " " & {"Inc.", "Corp.", "Holdings", "Group"}(Seed(sym) Mod 4)
    End Function

    Public Function Sector(sym As String) As String
        Return Sectors(Seed(sym) Mod Sectors.Length)
    End Function

    Public Function Exchange(sym As String) As String
        Return {"NASDAQ", "NYSE", "NYSE American"}(Seed(sym) Mod 3)
    End Function

    Private Function Has(k As String, ParamArray words As String()) As Boolean
        Return words.Any(Function(w) k.Contains(w))
    End Function

    Public Function Num(v As Double) As String
        Return Math.Round(v, 4).ToString("0.####", Inv)
    End Function

    ''' <summary>Any single figure a path asks for, chosen by words in the metric's name.</summary>
    Public Function Scalar(sym As String, metric As String, d As Date) As String
        Dim k = metric.ToLowerInvariant().Replace("_", ""), f = Frac(sym & "|" & k & "|" & d.Year & "Q" & (d.Month + 2) \ 3)
        d = LastTradingDay(d)
        Dim b = Bar(sym, d), prev = Close(sym, LastTradingDay(d.AddDays(-1)))
        Dim year = TradingDays(d.AddYears(-1), d)
        If Has(k, "range") Then
            If Has(k, "52", "fiftytwo", "year") Then Return Num(Closes(sym, year).Min()) & " - " & Num(Closes(sym, year).Max())
            Return Num(b(2)) & " - " & Num(b(1))
        End If
        If Has(k, "withtime") Then Return "4:00pm - " & Num(b(3))
        If Has(k, "date") Then
            If Has(k, "dividend", "earning", "report", "expir", "pay") Then Return d.AddDays(Math.Round(f * 180) - 90).ToString("yyyy-MM-dd", Inv)
            If Has(k, "inception") Then Return d.AddYears(-5 - CInt(f * 20)).ToString("yyyy-MM-dd", Inv)
            Return d.ToString("yyyy-MM-dd", Inv)
        End If
        If Has(k, "time") AndAlso Not k.EndsWith("realtime") Then Return If(Has(k, "earning", "report"), If(f < 0.5, "Before Market Open", "After Market Close"), "4:00pm")
        If Has(k, "exchange") Then Return Exchange(sym)
        If Has(k, "thesymbol") Then Return sym.ToUpperInvariant()
        If Has(k, "name") Then Return CompanyName(sym)
        If Has(k, "sector") Then Return Sector(sym)
        If Has(k, "industry", "category") Then Return Sector(sym) & " " & {"Large Blend", "Growth", "Value", "Services"}(Seed(sym) Mod 4)
        If Has(k, "trend") Then Return If(b(3) >= Close(sym, d.AddDays(-50)), "Uptrend", "Downtrend")
        If Has(k, "optionable") Then Return If(Universe.Contains(sym.ToUpperInvariant()) OrElse f > 0.3, "True", "False")
        Dim avg = Function(n As Integer) Closes(sym, TradingDays(d.AddDays(-n * 7 / 5), d)).Average()
        Dim ma = If(Has(k, "200", "twohundred"), avg(200), If(Has(k, "50", "fifty"), avg(50), 0))
        If Has(k, "52", "fiftytwo") Then ma = If(Has(k, "low"), Closes(sym, year).Min(), Closes(sym, year).Max())
        If ma <> 0 Then
            If Has(k, "percent") Then Return Num(b(3) / ma - 1)
            If Has(k, "change") Then Return Num(b(3) - ma)
            Return Num(ma)
        End If
        If Has(k, "percent") AndAlso Has(k, "change") Then Return Num(b(3) / prev - 1)
        If Has(k, "change", "gain") AndAlso Not Has(k, "avg", "growth") Then Return Num(b(3) - prev)
        If Has(k, "beta") Then Return Num(0.4 + 1.4 * f)
        If Has(k, "ratio") Then Return Num(0.5 + 29.5 * f)
        If Has(k, "yield", "inflation") Then Return Num(0.08 * f)
        If Has(k, "volatility", "margin") Then Return Num(0.1 + 0.5 * f)
        If Has(k, "drawdown") Then Return Num(-0.4 * f)
        If Has(k, "growth", "return", "alpha", "percent", "rank", "delta") Then Return Num(f * 0.6 - 0.1)
        If Has(k, "volume", "size", "sharesowned", "interest") Then Return Num(If(Has(k, "size"), 100 * (1 + Math.Floor(f * 50)), Math.Round(b(4) * (0.5 + f))))
        If Has(k, "shares", "float") Then Return Num(Math.Round(b(4) * 200 * (1 + f)))
        If Has(k, "cap", "revenue", "income", "ebitda", "assets", "cash", "debt", "sales", "equity", "holdingsvalue", "liabilit", "profit") Then Return Num(Math.Round(b(3) * b(4) * 200 * (1 + f)))
        If Has(k, "prevclose", "previousclose") Then Return Num(prev)
        If Has(k, "ask") Then Return Num(b(3) + 0.01)
        If Has(k, "bid") Then Return Num(b(3) - 0.01)
        If Has(k, "open") Then Return Num(b(0))
        If Has(k, "high") Then Return Num(b(1))
        If Has(k, "low") Then Return Num(b(2))
        If Has(k, "last", "price", "close", "nav") Then Return Num(b(3))
        If Has(k, "target", "bookvalue", "intrinsic", "paid") Then Return Num(b(3) * (0.7 + 0.6 * f))
        If Has(k, "eps", "dividend", "commission") Then Return Num(b(3) * 0.06 * f)
        Return Num(f * 100)
    End Function

    ' ---- options ----

    ''' <summary>Option symbol as the add-in writes it for QuoteMedia ("@AAPL  240119C00150000") or OCC style.</summary>
    Public Function ParseOption(s As String, ByRef under As String, ByRef expiry As Date, ByRef isCall As Boolean, ByRef strike As Double) As Boolean
        Dim m = Regex.Match(If(s, "").Trim(), "^@?([A-Za-z.^]{1,6})\s*(\d{6})([CP])(\d{8})$", RegexOptions.IgnoreCase)
        If Not m.Success OrElse Not Date.TryParseExact(m.Groups(2).Value, "yyMMdd", Inv, DateTimeStyles.None, expiry) Then Return False
        under = m.Groups(1).Value.ToUpperInvariant()
        isCall = m.Groups(3).Value.ToUpperInvariant() = "C"
        strike = Long.Parse(m.Groups(4).Value) / 1000.0
        Return True
    End Function

    Public Function OptionSymbol(under As String, expiry As Date, isCall As Boolean, strike As Double) As String
        Return "@" & under.ToUpperInvariant().PadRight(6) & expiry.ToString("yyMMdd", Inv) & If(isCall, "C", "P") & CLng(Math.Round(strike * 1000)).ToString("D8")
    End Function

    Public Function Volatility(under As String) As Double
        Return 0.15 + 0.45 * Frac(under & "|vol")
    End Function

    ''' <summary>The next expirations: Fridays of the coming five weeks and the third Fridays of the next twelve months.</summary>
    Public Function Expirations(asOf As Date) As List(Of Date)
        Dim list As New List(Of Date)
        Dim d = asOf.Date
        While d.DayOfWeek <> DayOfWeek.Friday : d = d.AddDays(1) : End While
        For i = 0 To 4 : list.Add(d.AddDays(7 * i)) : Next
        For m = 0 To 12
            Dim first = New Date(asOf.Year, asOf.Month, 1).AddMonths(m)
            Dim third = first.AddDays((12 - CInt(first.DayOfWeek)) Mod 7 + 14)
            If third >= asOf.Date AndAlso Not list.Contains(third) Then list.Add(third)
        Next
        list.Sort()
        Return list
    End Function

    Public Function IsMonthly(d As Date) As Boolean
        Return d.DayOfWeek = DayOfWeek.Friday AndAlso d.Day >= 15 AndAlso d.Day <= 21
    End Function

    Public Function StrikeStep(price As Double) As Double
        Return If(price < 25, 1, If(price < 100, 2.5, If(price < 250, 5, 10)))
    End Function

    Public Function Strikes(price As Double) As List(Of Double)
        Dim stepSize = StrikeStep(price), list As New List(Of Double)
        Dim k = Math.Ceiling(price * 0.75 / stepSize) * stepSize
        While k <= price * 1.25
            list.Add(k) : k += stepSize
        End While
        Return list
    End Function

    Private Function Cnd(x As Double) As Double
        Dim t = 1 / (1 + 0.2316419 * Math.Abs(x))
        Dim p = 1 - Math.Exp(-x * x / 2) / Math.Sqrt(2 * Math.PI) * t * (0.31938153 + t * (-0.356563782 + t * (1.781477937 + t * (-1.821255978 + t * 1.330274429))))
        Return If(x >= 0, p, 1 - p)
    End Function

    ''' <summary>Black-Scholes price and greeks of a contract on the given day (rate 3 %).</summary>
    Public Function OptionValues(under As String, expiry As Date, isCall As Boolean, strike As Double, asOf As Date) As Dictionary(Of String, Double)
        ' The volatility is a single value per underlying, the same for every strike and expiry,
        ' and the rate is a fixed 3 %, whereas real option chains quote a separate implied
        ' volatility for each contract.
        Dim s = Close(under, LastTradingDay(asOf)), v = Volatility(under), r = 0.03
        Dim t = Math.Max(1, (expiry.Date - asOf.Date).TotalDays) / 365.0
        Dim d1 = (Math.Log(s / strike) + (r + v * v / 2) * t) / (v * Math.Sqrt(t)), d2 = d1 - v * Math.Sqrt(t)
        Dim pdf = Math.Exp(-d1 * d1 / 2) / Math.Sqrt(2 * Math.PI), disc = Math.Exp(-r * t)
        Dim price = If(isCall, s * Cnd(d1) - strike * disc * Cnd(d2), strike * disc * Cnd(-d2) - s * Cnd(-d1))
        Dim theta = (-s * pdf * v / (2 * Math.Sqrt(t)) - If(isCall, 1, -1) * r * strike * disc * Cnd(If(isCall, d2, -d2))) / 365
        Dim oi = Math.Round(5000 * Math.Exp(-Math.Abs(Math.Log(s / strike)) * 8) * (0.5 + Frac(under & strike & expiry.ToString("yyyyMMdd", Inv))))
        Return New Dictionary(Of String, Double) From {
            {"last", Math.Round(Math.Max(0.01, price), 2)}, {"bid", Math.Round(Math.Max(0.01, price * 0.98), 2)}, {"ask", Math.Round(Math.Max(0.02, price * 1.02), 2)},
            {"delta", Math.Round(If(isCall, Cnd(d1), Cnd(d1) - 1), 4)}, {"gamma", Math.Round(pdf / (s * v * Math.Sqrt(t)), 4)},
            {"theta", Math.Round(theta, 4)}, {"vega", Math.Round(s * pdf * Math.Sqrt(t) / 100, 4)},
            {"rho", Math.Round(If(isCall, 1, -1) * strike * t * disc * Cnd(If(isCall, d2, -d2)) / 100, 4)},
            {"impvol", Math.Round(v, 4)}, {"openinterest", oi}, {"volume", Math.Round(oi * 0.3)}, {"underlying", s}}
    End Function

    ' ---- answer shapes ----

    Public Function Csv(header As IEnumerable(Of String), rows As IEnumerable(Of IEnumerable(Of Object))) As String
        Dim sb As New StringBuilder()
        sb.Append(String.Join(",", header.Select(AddressOf Cell))).Append(vbLf)
        For Each row In rows
            sb.Append(String.Join(",", row.Select(AddressOf Cell))).Append(vbLf)
        Next
        Return sb.ToString()
    End Function

    Private Function Cell(v As Object) As String
        If TypeOf v Is Double Then Return Num(CDbl(v))
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyy-MM-dd", Inv)
        Dim s = Convert.ToString(v, Inv)
        Return If(s.Contains(",") OrElse s.Contains(""""), """" & s.Replace("""", """""") & """", s)
    End Function

    ''' <summary>A line chart of the values as a PNG image.</summary>
    Public Function ChartPng(title As String, values As IList(Of Double)) As Byte()
        Using bmp As New Drawing.Bitmap(600, 300), g = Drawing.Graphics.FromImage(bmp), ms As New IO.MemoryStream()
            g.Clear(Drawing.Color.White)
            g.DrawString(title, New Drawing.Font(Drawing.FontFamily.GenericSansSerif, 10), Drawing.Brushes.Black, 5, 5)
            If values.Count > 1 Then
                Dim lo = values.Min(), hi = Math.Max(values.Max(), lo + 0.000001)
                Dim pts = values.Select(Function(v, i) New Drawing.PointF(20 + 560.0F * i / (values.Count - 1), CSng(280 - 240 * (v - lo) / (hi - lo)))).ToArray()
                g.DrawLines(Drawing.Pens.SteelBlue, pts)
            End If
            bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>A plain HTML page; the values become an inline SVG line.</summary>
    Public Function Html(title As String, body As String, Optional values As IList(Of Double) = Nothing) As String
        Dim svg = ""
        If values IsNot Nothing AndAlso values.Count > 1 Then
            Dim lo = values.Min(), hi = Math.Max(values.Max(), lo + 0.000001)
            svg = "<svg width='600' height='240'><polyline fill='none' stroke='steelblue' points='" &
                String.Join(" ", values.Select(Function(v, i) Num(600.0 * i / (values.Count - 1)) & "," & Num(230 - 220 * (v - lo) / (hi - lo)))) & "'/></svg>"
        End If
        Return "<html><head><title>" & Net.WebUtility.HtmlEncode(title) & "</title></head><body><h3>" & Net.WebUtility.HtmlEncode(title) & "</h3>" & body & svg & "</body></html>"
    End Function
End Module

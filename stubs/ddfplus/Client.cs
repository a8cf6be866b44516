// Stand-in for Barchart's ddfplus client library (namespace ddfplus), which is not served. A plain stand-in
// fed by the local data stand-in (stubs/DataServer) at "http://" + Connection.Server. A Client polls
// GET /stream/quotes.jsx?username=U&password=P&symbols=A,B once a second while it has Symbols, and raises
// NewQuote for each QUOTE of the XML answer:
//   <data><QUOTE symbol=".." exchange=".." permission=".." ask=".." asksize=".." bid=".." bidsize=".."
//     [change=".."] [timestamp=".."]>
//     <SESSION id="combined" last=".." lastsize=".." open=".." high=".." low=".." close=".." volume=".."
//       openinterest=".." change=".." timestamp=".."/>
//     <SESSION id="previous" (the same attributes, of the previous trading day)/></QUOTE>...</data>
// The SESSION with id "previous" is Sessions.Previous, the other one Sessions.Current; a quote's change and
// timestamp are read from the current session when the QUOTE lacks them. Prices (ask, bid, change, last, open,
// high, low, close) come in hundredths, as the add-in's own snapshot reading takes them. Timestamps:
// yyyyMMddHHmmss or ISO.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Threading;
using System.Xml;

namespace ddfplus
{
    public enum ConnectionMode { Auto, Streaming }

    /// <summary>Index into Quote.Sessions.</summary>
    public enum Sessions { Current = 0, Previous = 1 }

    public static class Connection
    {
        public static Dictionary<string, string> Properties { get; } = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public static string Username { get; set; }
        public static string Password { get; set; }
        public static ConnectionMode Mode { get; set; }
        /// <summary>host[:port] of the quote and history server; DDFPLUS_SERVER from the environment, else this machine.</summary>
        public static string Server { get; set; } = Environment.GetEnvironmentVariable("DDFPLUS_SERVER") ?? "127.0.0.1";

        internal static string Get(string pathAndQuery)
        {
            using (var web = new WebClient { Proxy = null }) return web.DownloadString("http://" + Server + pathAndQuery);
        }

        internal static string Query(string name, string value) => "&" + name + "=" + Uri.EscapeDataString(value ?? "");
    }

    public class Session
    {
        public double Last { get; internal set; }
        public long LastSize { get; internal set; }
        public double Open1 { get; internal set; }
        public double High { get; internal set; }
        public double Low { get; internal set; }
        public double Close1 { get; internal set; }
        public long Volume { get; internal set; }
        public long OpenInterest { get; internal set; }
        public DateTime Timestamp { get; internal set; }
    }

    public class Quote
    {
        public string Symbol { get; internal set; }
        public DateTime Timestamp { get; internal set; }
        public double Ask { get; internal set; }
        public long AskSize { get; internal set; }
        public double Bid { get; internal set; }
        public long BidSize { get; internal set; }
        public double Change { get; internal set; }
        public string ExchangeName { get; internal set; }
        public string Permission { get; internal set; }
        /// <summary>Index with ddfplus.Sessions: Current (0), Previous (1).</summary>
        public Session[] Sessions { get; internal set; } = { new Session(), new Session() };

        internal static Quote Parse(XmlElement e)
        {
            var current = e.ChildNodes.OfType<XmlElement>().FirstOrDefault(s => s.GetAttribute("id") != "previous");
            var q = new Quote
            {
                Symbol = e.GetAttribute("symbol"),
                Timestamp = Date(e.HasAttribute("timestamp") || current == null ? e : current, "timestamp"),
                Ask = Price(e, "ask"),
                AskSize = (long)Number(e, "asksize"),
                Bid = Price(e, "bid"),
                BidSize = (long)Number(e, "bidsize"),
                Change = Price(e.HasAttribute("change") || current == null ? e : current, "change"),
                ExchangeName = e.GetAttribute("exchange"),
                Permission = e.GetAttribute("permission"),
            };
            foreach (var s in e.ChildNodes.OfType<XmlElement>())
            {
                if (s != current && s.GetAttribute("id") != "previous") continue;
                q.Sessions[s == current ? 0 : 1] = new Session
                {
                    Last = Price(s, "last"),
                    LastSize = (long)Number(s, "lastsize"),
                    Open1 = Price(s, "open"),
                    High = Price(s, "high"),
                    Low = Price(s, "low"),
                    Close1 = Price(s, "close"),
                    Volume = (long)Number(s, "volume"),
                    OpenInterest = (long)Number(s, "openinterest"),
                    Timestamp = Date(s, "timestamp"),
                };
            }
            return q;
        }

        private static double Number(XmlElement e, string name)
        {
            double v;
            return double.TryParse(e.GetAttribute(name), NumberStyles.Float, CultureInfo.InvariantCulture, out v) ? v : 0;
        }

        private static double Price(XmlElement e, string name) => Number(e, name) / 100;

        private static DateTime Date(XmlElement e, string name)
        {
            DateTime v;
            var text = e.GetAttribute(name);
            return DateTime.TryParseExact(text, "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, out v)
                || DateTime.TryParse(text, CultureInfo.InvariantCulture, DateTimeStyles.None, out v) ? v : default(DateTime);
        }
    }

    public class Client
    {
        private const int PollIntervalMs = 1000;
        private readonly object _lock = new object();
        private string _symbols;
        private Timer _timer;

        public class NewQuoteEventArgs : EventArgs
        {
            public NewQuoteEventArgs(Quote quote) { Quote = quote; }
            public Quote Quote { get; }
        }

        public event EventHandler<NewQuoteEventArgs> NewQuote;

        /// <summary>Comma-separated "SYMBOL" or "SYMBOL=flags" entries; quotes are polled while any is set.</summary>
        public string Symbols
        {
            get { return _symbols; }
            set
            {
                lock (_lock)
                {
                    _symbols = value;
                    bool any = SymbolNames().Length > 0;
                    if (any && _timer == null) _timer = new Timer(_ => Tick(), null, 0, Timeout.Infinite);
                    if (!any && _timer != null) { _timer.Dispose(); _timer = null; }
                }
            }
        }

        private string[] SymbolNames() =>
            (_symbols ?? "").Split(',').Select(s => s.Split('=')[0].Trim()).Where(s => s.Length > 0).Distinct().ToArray();

        private void Tick()
        {
            string[] symbols;
            lock (_lock) symbols = SymbolNames();
            try
            {
                if (symbols.Length > 0)
                {
                    var doc = new XmlDocument();
                    doc.LoadXml(Connection.Get("/stream/quotes.jsx?" + Connection.Query("username", Connection.Username).Substring(1)
                        + Connection.Query("password", Connection.Password) + "&symbols=" + string.Join(",", symbols.Select(Uri.EscapeDataString))));
                    foreach (XmlElement e in doc.SelectNodes("/data/QUOTE"))
                        NewQuote?.Invoke(this, new NewQuoteEventArgs(Quote.Parse(e)));
                }
            }
            catch (Exception ex) when (ex is WebException || ex is XmlException) { }
            lock (_lock) _timer?.Change(PollIntervalMs, Timeout.Infinite);
        }
    }
}

// Stand-in for the QuoteMedia streaming client (QuoteMedia.Streamer.Client), which is not served. A plain
// stand-in fed by the local data stand-in (stubs/DataServer): Open(url, credentials) turns the stream URL
// into plain HTTP polls of that server, GET {url}?sid=SID&symbols=A,B, answered with one text line per
// symbol, "SYMBOL,Name=value,..." where each name is a PriceData property (a time in Unix milliseconds or
// ISO 8601, UTC unless it says otherwise; a property left out or empty is no value). Open probes it once with no symbols (CONNECTING, then STREAMING, or ERROR and OnError when the
// server can't be reached or refuses); while streaming, the subscribed symbols are polled on a background
// timer and each line arrives through OnMessage as a PriceData.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Threading;
using QuoteMedia.Streamer.Client.Auth;
using QuoteMedia.Streamer.Message.Control;
using QuoteMedia.Streamer.Message.Marketdata;

namespace QuoteMedia.Streamer.Message.Marketdata
{
    public class MarketdataMessage
    {
        public string Symbol { get; set; }
    }

    public class PriceData : MarketdataMessage
    {
        public double? Last { get; set; }
        public long? Timestamp { get; set; }
        public long? LastTradeTime { get; set; }
        public long? LastTradeSize { get; set; }
        public long? AccumulatedVolume { get; set; }
        public double? Vwap { get; set; }
        public double? AskPrice { get; set; }
        public double? BidPrice { get; set; }
        public long? AskSize { get; set; }
        public long? BidSize { get; set; }
        public double? Open { get; set; }
        public double? High { get; set; }
        public double? Low { get; set; }
        public double? Close { get; set; }
        public double? PreviousClose { get; set; }
        public double? Change { get; set; }
        public double? PercentageChange { get; set; }
        public double? AccumulatedPrice { get; set; }
        public double? AccumulatedTradeValue { get; set; }
        public long? TradeCount { get; set; }
        public double? Twap { get; set; }
        public bool? IsAnnualHigh { get; set; }
        public bool? IsAnnualLow { get; set; }
        public double? PreMarketLast { get; set; }
        public double? PreMarketChange { get; set; }
        public double? PreMarketPercentChange { get; set; }
        public long? PreMarketVolume { get; set; }
        public long? PreMarketTradeTime { get; set; }
        public double? PostMarketLast { get; set; }
        public double? PostMarketChange { get; set; }
        public double? PostMarketPercentChange { get; set; }
        public long? PostMarketVolume { get; set; }
        public long? PostMarketLastTradeTime { get; set; }
        public double? Delta { get; set; }
        public double? Gamma { get; set; }
        public double? Theta { get; set; }
        public double? Vega { get; set; }
        public double? Rho { get; set; }
        public double? ImpliedVolatility { get; set; }
        public double? ImpliedVolatilityChange { get; set; }
        public long? OpenInterest { get; set; }
    }
}

namespace QuoteMedia.Streamer.Message.Control
{
    public class CtrlMessage { }
}

namespace QuoteMedia.Streamer.Client.Auth
{
    public class AuthConfig
    {
        internal string HostName;
        public AuthConfig Host(string host) { HostName = host; return this; }
    }

    public class SidCredentials
    {
        public SidCredentials(string sid) { Sid = sid; }
        public string Sid { get; }
    }
}

namespace QuoteMedia.Streamer.Client
{
    public enum STATE { INIT, CONNECTING, STREAMING, CLOSING, CLOSED, ERROR }

    public enum MarketdataType { PriceData }

    public delegate void OnMessage(MarketdataMessage message);
    public delegate void OnError(Exception error);
    public delegate void OnStateChange(STATE oldState, STATE newState);
    public delegate void OnCtrlMessage(CtrlMessage message);

    public class StreamException : Exception
    {
        public StreamException(string message, Exception inner = null) : base(message, inner) { }
    }

    public class StreamConfig
    {
        internal AuthConfig AuthSettings;
        internal int ConnectTimeout = 5000, ResponseTimeout = 5000;
        public StreamConfig Auth(AuthConfig auth) { AuthSettings = auth; return this; }
        public StreamConfig ConnectTimeoutMs(int ms) { ConnectTimeout = ms; return this; }
        public StreamConfig ResponseTimeoutMs(int ms) { ResponseTimeout = ms; return this; }
    }

    public class SubscribedItem
    {
        public SubscribedItem(string symbol) { Symbol = symbol; }
        public string Symbol { get; }
    }

    public class SubscribeResponse
    {
        public int Code { get; set; }
        public string Reason { get; set; }
        public List<SubscribedItem> Subscribed { get; } = new List<SubscribedItem>();
        public List<string> RejectedSymbols { get; } = new List<string>();
        public List<string> InvalidSymbols { get; } = new List<string>();
    }

    public static class StreamerAPI
    {
        public static MarketdataStream Create(StreamConfig config) { return new MarketdataStream(config); }
    }

    public class MarketdataStream : IDisposable
    {
        private const int PollIntervalMs = 1000;
        private readonly StreamConfig _config;
        private readonly HashSet<string> _symbols = new HashSet<string>();
        private readonly object _lock = new object();
        private Timer _timer;
        private string _url, _sid;

        internal MarketdataStream(StreamConfig config) { _config = config; }

        public STATE State { get; private set; } = STATE.INIT;
        public OnMessage OnMessage { get; set; }
        public OnError OnError { get; set; }
        public OnStateChange OnStateChange { get; set; }
        public OnCtrlMessage OnCtrlMessage { get; set; }

        /// <summary>Connects to the stream server at url: CONNECTING, then STREAMING, or ERROR.</summary>
        public void Open(string url, SidCredentials credentials)
        {
            var given = new Uri(url);
            var builder = new UriBuilder(given) { Scheme = Uri.UriSchemeHttp, Query = "" };
            if (given.IsDefaultPort) builder.Port = -1;
            _url = builder.Uri.ToString();
            _sid = credentials?.Sid ?? "";
            SetState(STATE.CONNECTING);
            try { Poll(new string[0], _config.ConnectTimeout); }
            catch (StreamException ex) { Fail(ex); return; }
            SetState(STATE.STREAMING);
            _timer = new Timer(_ => Tick(), null, PollIntervalMs, Timeout.Infinite);
        }

        /// <summary>
        /// The types argument is ignored in this stub, and each symbol is polled for PriceData
        /// alone, whereas the real client subscribes each symbol to the message types it is given.
        /// </summary>
        public SubscribeResponse Subscribe(string[] symbols, MarketdataType[] types)
        {
            var response = new SubscribeResponse();
            if (State != STATE.STREAMING) { response.Code = 503; response.Reason = "The stream is not open."; return response; }
            lock (_lock)
                foreach (var symbol in symbols.Distinct())
                {
                    _symbols.Add(symbol);
                    response.Subscribed.Add(new SubscribedItem(symbol));
                }
            response.Code = 200;
            response.Reason = "OK";
            return response;
        }

        public void Unsubscribe(string[] symbols, MarketdataType[] types)
        {
            lock (_lock) foreach (var symbol in symbols) _symbols.Remove(symbol);
        }

        /// <summary>Stops polling; CLOSED follows on another thread, as a server's acknowledgement would.</summary>
        public void Close()
        {
            StopTimer();
            SetState(STATE.CLOSING);
            ThreadPool.QueueUserWorkItem(_ => { if (State == STATE.CLOSING) SetState(STATE.CLOSED); });
        }

        /// <summary>Stops polling and detaches the hooks.</summary>
        public void Dispose()
        {
            StopTimer();
            OnMessage = null; OnError = null; OnStateChange = null; OnCtrlMessage = null;
            State = STATE.CLOSED;
        }

        private void Tick()
        {
            if (State != STATE.STREAMING) return;
            string[] symbols;
            lock (_lock) symbols = _symbols.ToArray();
            try
            {
                if (symbols.Length > 0)
                    foreach (var message in Poll(symbols, _config.ResponseTimeout))
                        if (State == STATE.STREAMING) OnMessage?.Invoke(message);
            }
            catch (StreamException ex) { StopTimer(); Fail(ex); return; }
            catch (Exception ex) { OnError?.Invoke(ex); }
            lock (_lock) _timer?.Change(PollIntervalMs, Timeout.Infinite);
        }

        /// <summary>One GET {url}?sid=..&amp;symbols=..; each answer line "SYMBOL,Name=value,...", a PriceData.</summary>
        private List<PriceData> Poll(string[] symbols, int timeoutMs)
        {
            var query = "?sid=" + Uri.EscapeDataString(_sid) + "&symbols=" + string.Join(",", symbols.Select(Uri.EscapeDataString));
            string text;
            try
            {
                var request = (HttpWebRequest)WebRequest.Create(_url + query);
                request.Timeout = timeoutMs;
                request.ReadWriteTimeout = timeoutMs;
                using (var response = request.GetResponse())
                using (var reader = new StreamReader(response.GetResponseStream())) text = reader.ReadToEnd();
            }
            catch (WebException ex)
            {
                var code = (ex.Response as HttpWebResponse)?.StatusCode;
                throw new StreamException(code.HasValue ? "Stream refused: Reason " + (int)code.Value : "Stream unreachable: " + ex.Message, ex);
            }
            var asked = new HashSet<string>(symbols, StringComparer.OrdinalIgnoreCase);
            var messages = new List<PriceData>();
            foreach (var line in text.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var f = line.Split(',');
                if (!asked.Contains(f[0].Trim())) continue;
                var data = new PriceData { Symbol = f[0].Trim() };
                foreach (var pair in f.Skip(1).Select(x => x.Split(new[] { '=' }, 2)).Where(x => x.Length == 2))
                {
                    var property = typeof(PriceData).GetProperty(pair[0].Trim(), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                    var type = property == null ? null : Nullable.GetUnderlyingType(property.PropertyType);
                    bool flag;
                    if (type == typeof(double)) property.SetValue(data, ToDouble(pair[1]));
                    else if (type == typeof(long)) property.SetValue(data, ToUnixMs(pair[1]));
                    else if (type == typeof(bool) && bool.TryParse(pair[1].Trim(), out flag)) property.SetValue(data, flag);
                }
                messages.Add(data);
            }
            return messages;
        }

        private static double? ToDouble(string s)
        {
            double v;
            return double.TryParse(s.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out v) ? v : (double?)null;
        }

        private static long? ToLong(string s)
        {
            long v;
            if (long.TryParse(s.Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out v)) return v;
            var d = ToDouble(s);
            return d.HasValue ? (long)d.Value : (long?)null;
        }

        /// <summary>A whole number, or Unix milliseconds given as an ISO date and time (UTC unless it says otherwise).</summary>
        private static long? ToUnixMs(string s)
        {
            var ms = ToLong(s);
            DateTime t;
            if (ms.HasValue || !DateTime.TryParse(s.Trim(), CultureInfo.InvariantCulture, DateTimeStyles.AssumeUniversal | DateTimeStyles.AdjustToUniversal, out t)) return ms;
            return (long)(t - new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalMilliseconds;
        }

        private void Fail(StreamException ex)
        {
            SetState(STATE.ERROR);
            OnError?.Invoke(ex);
        }

        private void SetState(STATE state)
        {
            var old = State;
            State = state;
            if (old != state) OnStateChange?.Invoke(old, state);
        }

        private void StopTimer()
        {
            lock (_lock) { _timer?.Dispose(); _timer = null; }
        }
    }
}

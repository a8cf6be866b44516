// Stand-in for the historical part of Barchart's ddfplus library (ddfplus.Historical.Client), not served.
// Request.GetResponse reads the symbol's history from the local data stand-in at "http://" + Connection.Server:
//   GET /historical/queryeod.ashx?username=U&password=P&symbol=S&data=D[&interval=N][&start=T][&end=T]
//       [&maxrecords=N]&order=asc|desc&format=csv
// D is daily, weekly or monthly (EODRequest), minute (MinuteRequest, with interval N minutes), tick or
// events; T is yyyy-MM-ddTHH:mm:ss; start, end and maxrecords are sent only when set. S may hold several
// symbols joined by "+". The answer is CSV, one record a line, no header:
//   daily/weekly/monthly: SYMBOL,yyyy-MM-dd,open,high,low,close,volume
//   minute:               SYMBOL,yyyy-MM-dd HH:mm,session,open,high,low,close,volume
//   tick:                 SYMBOL,yyyy-MM-dd HH:mm:ss,session,price,size
//   events:               SYMBOL,yyyy-MM-dd,type,value
// (session: the trading day, yyyy-MM-dd). A line whose second field is no date fails the request.
using System;
using System.Collections.Generic;
using System.Globalization;

namespace ddfplus.Historical.Client
{
    public enum SortOrder { Asc, Desc }

    public enum EODData { Daily, Weekly, Monthly }

    public interface IRecord
    {
        string Symbol { get; }
        DateTime Timestamp { get; }
    }

    public interface IEODRecord : IRecord
    {
        double Open { get; }
        double High { get; }
        double Low { get; }
        double Close { get; }
        long Volume { get; }
    }

    public interface IMinute : IRecord
    {
        double Open { get; }
        double High { get; }
        double Low { get; }
        double Close { get; }
        long Volume { get; }
    }

    public interface ITick : IRecord
    {
        string Session { get; }
        double Price { get; }
        long Size { get; }
    }

    public interface IEvent : IRecord
    {
        string Type { get; }
        string Value { get; }
    }

    public abstract class Request
    {
        public string Username { get; set; }
        public string Password { get; set; }
        public string Symbol { get; set; }
        public DateTime Start { get; set; }
        public DateTime End { get; set; }
        /// <summary>0: no limit.</summary>
        public int MaxRecords { get; set; }
        public SortOrder SortOrder { get; set; }

        /// <summary>The query's data value and what follows it.</summary>
        protected abstract string Data { get; }
        protected abstract IRecord Parse(string symbol, DateTime timestamp, string[] fields);

        /// <summary>The server's records for Symbol between Start and End; throws when the server refuses or answers out of format.</summary>
        public List<IRecord> GetResponse()
        {
            var query = "username=" + Uri.EscapeDataString(Username ?? "") + Connection.Query("password", Password) + Connection.Query("symbol", Symbol) + "&data=" + Data;
            if (Start != default(DateTime)) query += Connection.Query("start", Start.ToString("s", CultureInfo.InvariantCulture));
            if (End != default(DateTime)) query += Connection.Query("end", End.ToString("s", CultureInfo.InvariantCulture));
            if (MaxRecords > 0) query += Connection.Query("maxrecords", MaxRecords.ToString(CultureInfo.InvariantCulture));
            query += Connection.Query("order", SortOrder == SortOrder.Asc ? "asc" : "desc") + "&format=csv";
            var records = new List<IRecord>();
            foreach (var line in Connection.Get("/historical/queryeod.ashx?" + query).Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var f = line.Split(',');
                DateTime timestamp;
                if (f.Length < 2 || !DateTime.TryParse(f[1], CultureInfo.InvariantCulture, DateTimeStyles.None, out timestamp))
                    throw new FormatException("Unexpected history line: " + line);
                records.Add(Parse(f[0].Trim(), timestamp, f));
            }
            return records;
        }

        protected internal static double Number(string[] f, int i)
        {
            double v;
            return i < f.Length && double.TryParse(f[i], NumberStyles.Float, CultureInfo.InvariantCulture, out v) ? v : 0;
        }

        protected static string Text(string[] f, int i) => i < f.Length ? f[i].Trim() : "";
    }

    internal class Bar : IEODRecord, IMinute
    {
        public string Symbol { get; set; }
        public DateTime Timestamp { get; set; }
        public double Open { get; set; }
        public double High { get; set; }
        public double Low { get; set; }
        public double Close { get; set; }
        public long Volume { get; set; }

        /// <summary>Open, high, low, close and volume from field i on.</summary>
        internal static Bar Parse(string symbol, DateTime timestamp, string[] f, int i) => new Bar
        {
            Symbol = symbol, Timestamp = timestamp,
            Open = Request.Number(f, i), High = Request.Number(f, i + 1), Low = Request.Number(f, i + 2), Close = Request.Number(f, i + 3), Volume = (long)Request.Number(f, i + 4),
        };
    }

    internal class Tick : ITick
    {
        public string Symbol { get; set; }
        public DateTime Timestamp { get; set; }
        public string Session { get; set; }
        public double Price { get; set; }
        public long Size { get; set; }
    }

    internal class Event : IEvent
    {
        public string Symbol { get; set; }
        public DateTime Timestamp { get; set; }
        public string Type { get; set; }
        public string Value { get; set; }
    }

    public class EODRequest : Request
    {
        private readonly EODData _data;
        public EODRequest(EODData data) { _data = data; }
        protected override string Data => _data.ToString().ToLowerInvariant();
        protected override IRecord Parse(string symbol, DateTime timestamp, string[] f) => Bar.Parse(symbol, timestamp, f, 2);
    }

    public class MinuteRequest : Request
    {
        public short Interval { get; set; } = 1;
        protected override string Data => "minute&interval=" + Interval.ToString(CultureInfo.InvariantCulture);
        protected override IRecord Parse(string symbol, DateTime timestamp, string[] f) => Bar.Parse(symbol, timestamp, f, 3);
    }

    public class TickRequest : Request
    {
        protected override string Data => "tick";
        protected override IRecord Parse(string symbol, DateTime timestamp, string[] f) => new Tick
        {
            Symbol = symbol, Timestamp = timestamp, Session = Text(f, 2), Price = Number(f, 3), Size = (long)Number(f, 4),
        };
    }

    public class EventRequest : Request
    {
        protected override string Data => "events";
        protected override IRecord Parse(string symbol, DateTime timestamp, string[] f) => new Event
        {
            Symbol = symbol, Timestamp = timestamp, Type = Text(f, 2), Value = Text(f, 3),
        };
    }
}

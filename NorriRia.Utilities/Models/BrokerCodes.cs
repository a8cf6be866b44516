/*
 * Fixed short string codes, one per named source, for use as identifiers; each is two letters
 * except one of three. As const fields, their values are copied into any assembly compiled against
 * them.
 */
namespace NorriRia.Utilities.Models
{
	public static class BrokerCodes
    {
        public const string CharlesShwab = "CS";
        public const string ESignal = "ES";
        public const string YahooFinance = "YF";
        public const string QuoteMedia = "QM";
        public const string TradeStation = "TS";
        public const string TDAmeritrade = "TD";
        public const string ETrade = "ET";
        public const string MetaStock = "MS";
        public const string InteractiveBrokers = "IB";
        public const string ThinkOrSwim = "TOS";
        public const string BarChart = "BC";
        public const string Orion = "ON";
        public const string Tradier = "TR";
    }
}

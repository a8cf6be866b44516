/*
 * One parsed option symbol: ticker, expiry date, call or put, and strike, filled in by the
 * parsers.
 */
using System;

namespace NorriRia.Utilities.OptionSymbols.Models
{
    internal class OptionSymbolModel
    {
        public string Symbol { get; set; }
        public DateTime ExpiryDate { get; set; }
        public OptionSymbolType Type { get; set; }
        public double StrikePrice { get; set; }
    }
}

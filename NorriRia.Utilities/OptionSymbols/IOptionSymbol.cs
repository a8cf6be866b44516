/*
 * Describes an option contract by its underlying symbol, expiry date, strike price and call or put
 * side.
 */
using System;

namespace NorriRia.Utilities.OptionSymbols
{
    public interface IOptionSymbol
    {
        DateTime ExpiryDate { get; }
        double StrikePrice { get; }
        string Symbol { get; }
        OptionSymbolType Type { get; }

        string ToString();
    }
}

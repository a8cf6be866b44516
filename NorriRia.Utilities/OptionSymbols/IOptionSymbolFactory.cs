/*
 * Builds option symbols either from one symbol string or from separate parts, each tied to a
 * broker code.
 */
using NorriRia.Utilities.Models;
using System;

namespace NorriRia.Utilities.OptionSymbols
{
    public interface IOptionSymbolFactory
    {
        IOptionSymbol Create(string symbolString, string brokerCode);
        IOptionSymbol Create(string symbol, DateTime expiryDate, OptionSymbolType type, double strikePrice, string brokerCode);
    }
}

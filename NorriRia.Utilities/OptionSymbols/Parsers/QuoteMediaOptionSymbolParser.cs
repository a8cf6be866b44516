/*
 * Reads fixed-width option symbols: '@', a six-character space-padded ticker, yyMMdd, P or C, and
 * an eight-digit strike in thousandths. The length check requires exactly 22 characters, which
 * keeps every fixed Substring in the later steps in range; TryParse stops at the first failing
 * step.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    internal class QuoteMediaOptionSymbolParser : IOptionSymbolParser
    {
        public bool TryParse(string text, out OptionSymbolModel optionSymbol)
        {
            optionSymbol = null;

            if (!(OptionSymbolLengthIsValid(text) &&
                OptionSymbolPrefixIsValid(text) &&
                TryGetSymbol(text, out string symbol) &&
                TryGetDate(text, out DateTime expiryDate) &&
                TryGetType(text, out OptionSymbolType type)))
                return false;

            if (!TryGetPrice(text, out double price))
                return false;

            optionSymbol = new OptionSymbolModel()
            {
                Symbol = symbol,
                ExpiryDate = expiryDate,
                Type = type,
                StrikePrice = price
            };

            return true;
        }

        //@COIN  170505P00116000
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length == 22;

        /// <summary>
        /// The first character must be '@'; nothing else about the prefix is checked.
        /// </summary>
        private bool OptionSymbolPrefixIsValid(string optionSymbol) => optionSymbol.Substring(0, 1).ToUpper() == "@";

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            // Positions 1 to 6; Trim removes the padding, so "ABC   " gives "ABC" and an all-space
            // field fails.
            symbol = optionSymbol.Substring(1, 6).Trim();

            return !string.IsNullOrEmpty(symbol);
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            // Positions 7 to 12: "170505" is 5 May 2017.
            string dateString = optionSymbol.Substring(7, 6);
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            // Position 13, right after the date; only upper-case "P" or "C" passes.
            string typeString = optionSymbol.Substring(13, 1);
            switch (typeString)
            {
                case "P":
                    type = OptionSymbolType.Put;
                    return true;
                case "C":
                    type = OptionSymbolType.Call;
                    return true;
                default:
                    type = OptionSymbolType.Call;
                    return false;
            }
        }

        private bool TryGetPrice(string optionSymbol, out double price)
        {
            price = 0.0;
            string priceString = optionSymbol.Substring(14);
            if (!int.TryParse(priceString, out int priceValue))
                return false;

            // Dividing by 1000.0 keeps the fraction: "00116000" gives 116 and "00116500" gives
            // 116.5.
            price = priceValue / 1000.0;
            return true;
        }
    }
}

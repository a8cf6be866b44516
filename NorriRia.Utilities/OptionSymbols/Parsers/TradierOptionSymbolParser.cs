/*
 * Parses a compact option symbol with no separators into an OptionSymbolModel. The date, type and
 * strike fill the last 15 characters, so every helper indexes from the end of the string, and the
 * ticker is whatever length remains before them. TryParse runs the length and character checks
 * before the helpers, so each Substring has enough characters to read.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Linq;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    /// <summary>
    /// The last 15 characters are fixed: yyMMdd, C or P, then an eight-digit strike. The ticker is
    /// whatever comes before them.
    /// </summary>
    internal class TradierOptionSymbolParser : IOptionSymbolParser
    {
        /// <summary>
        /// The bound of 16 to 20 characters leaves a ticker of 1 to 5 characters in front of the
        /// fixed 15-character tail.
        /// </summary>
        public bool TryParse(string text, out OptionSymbolModel optionSymbol)
        {
            optionSymbol = null;

            if (!(OptionSymbolLengthIsValid(text) &&
                OptionSymbolIsValid(text) &&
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

        //CSCO170120C00024000 
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 15 && optionSymbol.Length < 21;

        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // Text holding a '|' or a space is refused before any field is read.
            if (optionSymbol.Contains("|") || optionSymbol.Contains(" "))
                return false;

            // This keeps at least one character in front of the 15-character tail, so the
            // substring taken in TryGetSymbol is never empty.
            if (optionSymbol.Length <= 15)
                return false;

            // A '.' is rejected, because the strike is a whole number of thousandths.
            if (optionSymbol.Contains("."))
                return false;

            return true;
        }

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            // In "CSCO170120C00024000" the ticker is "CSCO".
            symbol = optionSymbol.Substring(0, optionSymbol.Length - 15).Trim();
            return !string.IsNullOrEmpty(symbol) && !optionSymbol.Contains(" ")  && symbol.IsAlphabets();
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            // In "CSCO170120C00024000" the six characters from index 4 are "170120", which is 20
            // January 2017.
            string dateString = optionSymbol.Substring(optionSymbol.Length - 15, 6);
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            // The type letter sits 9 characters from the end, just before the eight strike digits.
            string typeString = optionSymbol.Substring(optionSymbol.Length - 9, 1);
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
            // Set first, so a failed parse leaves the price at 0.
            price = 0.0;
            // The last eight characters are the strike in thousandths. Eight digits reach at most
            // 99999999, which fits in an int.
            string priceString = optionSymbol.Substring(optionSymbol.Length - 8);
            if (!int.TryParse(priceString, out int priceValue))
                return false;

            // "00024000" / 1000 gives 24.0.
            price = priceValue / 1000.0;
            return true;
        }
    }
}

/*
 * Turns a space-separated option symbol into an OptionSymbolModel. TryParse checks the overall
 * length and that the text splits on ' ' into exactly two parts. It then reads the ticker from the
 * first part and the date, type letter and strike from fixed offsets in the second. Every helper
 * splits the raw text again, so no state is shared, and the fixed-offset reads rely on the earlier
 * checks having passed.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Linq;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    /// <summary>
    /// The expected form is "&lt;ticker&gt; &lt;yyMMdd&gt;&lt;C|P&gt;&lt;strike&gt;", as in the
    /// examples below.
    /// </summary>
    internal class TradeStationOptionSymbolParser : IOptionSymbolParser
    {
        /// <summary>
        /// Checks stop at the first failure. The length and shape checks must come first, because
        /// the later helpers take substrings at indexes 0 to 7 of the second part.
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

        //AAPL 170505P116.00
        //SPY 150818P215.00
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 9 && optionSymbol.Length < 22;

        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // Two spaces in a row, or a leading or trailing space, give more than two parts, so
            // such text is rejected.
            var spaceSplitOption = optionSymbol.Split(' ');
            // There must be exactly one space between the ticker and the rest, which holds at least
            // a date and a type letter.
            if (spaceSplitOption.Length != 2 || spaceSplitOption[1].Length < 7)
                return false;

            return true;
        }

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            var spaceSplitOption = optionSymbol.Split(' ');

            // For "SPY 150818P215.00" this gives "SPY".
            symbol = spaceSplitOption[0];

            // The ticker is 1 to 5 ASCII letters.
            return !string.IsNullOrEmpty(symbol) && !symbol.Contains(" ") && symbol.Length <= 5 && symbol.IsAlphabets();
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            // "170505" is 5 May 2017.
            var dateString = dateAndPriceString.Substring(0, 6);
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            // Index 6 follows the six date digits, so "170505P116.00" gives "P". Lowercase letters
            // fall to the default case.
            var typeString = dateAndPriceString.Substring(6, 1);

            switch (typeString)
            {
                case "P":
                    type = OptionSymbolType.Put;
                    return true;
                case "C":
                    type = OptionSymbolType.Call;
                    return true;
                default:
                    // The Call value is only a placeholder. TryParse acts on the false return.
                    type = OptionSymbolType.Call;
                    return false;
            }
        }

        private bool TryGetPrice(string optionSymbol, out double price)
        {
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            // Everything after the type letter is the strike: "116.00" gives 116.
            var priceString = dateAndPriceString.Substring(7);

            // A second part of exactly seven characters leaves an empty strike, which fails to
            // parse, so TryParse returns false.
            return double.TryParse(priceString, NumberStyles.Any, CultureInfo.InvariantCulture, out price);
        }
    }
}

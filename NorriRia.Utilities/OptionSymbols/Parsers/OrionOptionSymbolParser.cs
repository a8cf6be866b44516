/*
 * Reads option symbols of the form ticker, one space, yyMMdd, P or C, then a decimal strike, such
 * as "ABC 240119C190.00". TryParse stops at the first failing step, and each helper splits the
 * text on the space again instead of sharing results. The strike is read as written, with no
 * scaling.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Linq;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    internal class OrionOptionSymbolParser : IOptionSymbolParser
    {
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

        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 12 && optionSymbol.Length < 19;

        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // Exactly one space is allowed, so the text splits into the ticker and the rest.
            var spaceSplitOption = optionSymbol.Split(' ');
            if (spaceSplitOption.Length != 2)
                return false;

            return true;
        }

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            var spaceSplitOption = optionSymbol.Split(' ');

            symbol = spaceSplitOption[0];

            // The ticker must be 1 to 5 letters. Because the text has at least 13 characters, a
            // passing ticker leaves at least 7 for the second part, which keeps the fixed
            // substrings in TryGetDate, TryGetType and TryGetPrice in range.
            return !string.IsNullOrEmpty(symbol) && !symbol.Contains(" ") && symbol.Length <= 5 && symbol.IsAlphabets();
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            // The first six characters, "240119" in the example, read as 19 January 2024.
            var dateString = dateAndPriceString.Substring(0, 6);
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            // The seventh character of the second part must be exactly "P" or "C".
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
                    type = OptionSymbolType.Call;
                    return false;
            }
        }

        private bool TryGetPrice(string optionSymbol, out double price)
        {
            price = 0.0;
            var spaceSplitOption = optionSymbol.Split(' ');
            var dateAndPriceString = spaceSplitOption[1];
            var priceString = dateAndPriceString.Substring(7);
            var prices = priceString.Split('.');

            // The strike must contain '.', so "190" fails and "190.00" passes.
            if (prices.Length < 2)
                return false;

            // More than two decimals fail: "190.005" is rejected.
            if (prices[1].Length > 2 || prices.Length < 2)
                return false;

            // Parses the whole strike string, so a second '.' as in "190.00.5" fails here.
            return double.TryParse(priceString, NumberStyles.Float, CultureInfo.InvariantCulture, out price);
        }
    }
}

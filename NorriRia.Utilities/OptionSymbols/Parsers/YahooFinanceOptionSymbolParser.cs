/*
 * Reads option symbols without separators by counting from the right: the last 15 characters are
 * yyMMdd, P or C, and an eight-digit strike in thousandths, and whatever precedes them is the
 * ticker. The length range of 16 to 20 leaves a ticker of 1 to 5 characters. For
 * "ABC240119C00190000" the result is ABC, 19 January 2024, a call, and 190.
 */
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    internal class YahooFinanceOptionSymbolParser : IOptionSymbolParser
    {
        public bool TryParse(string text, out OptionSymbolModel optionSymbol)
        {
            optionSymbol = null;

            if (!(OptionSymbolLengthIsValid(text) &&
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

        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 15 && optionSymbol.Length < 21;

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            symbol = optionSymbol.Substring(0, optionSymbol.Length - 15).Trim();
            // Rejects a space anywhere in the whole text; other characters are accepted in the
            // ticker.
            return !string.IsNullOrEmpty(symbol) && !optionSymbol.Contains(" ");
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            // The date starts where the ticker ends.
            string dateString = optionSymbol.Substring(optionSymbol.Length - 15, 6);
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            // Length - 9 is the character right after the six date digits.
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
            price = 0.0;
            string priceString = optionSymbol.Substring(optionSymbol.Length - 8);
            if (!int.TryParse(priceString, out int priceValue))
                return false;

            // Dividing by 1000.0 keeps the fraction: "00190500" gives 190.5.
            price = priceValue / 1000.0;
            return true;
        }
    }
}

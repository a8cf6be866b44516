/*
 * Reads option symbols written as ticker, yyMMdd, P or C, and a decimal strike, found by
 * letter/digit boundaries rather than fixed positions. SplitCharsAndNumbers marks those boundaries
 * with spaces, and each helper splits its result into ticker, date, type and strike again on its
 * own. TryParse stops at the first failing step, and the four-part check must pass before the
 * other helpers index the parts.
 */
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Text;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    internal class ThinkOrSwimOptionSymbolParser : IOptionSymbolParser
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

        //ROKU 240913P300.0
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 10 && optionSymbol.Length < 20;

        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // The example becomes "ROKU 240913 P 300.0": the existing space plus the two inserted
            // at the letter/digit boundaries. Exactly four parts are required, the second a
            // six-digit date at least.
            var spacedOption = SplitCharsAndNumbers(optionSymbol);
            var splitOption = spacedOption.Split(' ');

            if (splitOption.Length != 4 || splitOption[1].Length < 6)
                return false;

            return true;
        }

        /// <summary>
        /// Inserts a space at every letter/digit boundary, so ".ABC240913P300" becomes ".ABC 240913
        /// P 300"; '.' is not a boundary. Needs at least one character, which the length check
        /// provides.
        /// </summary>
        private string SplitCharsAndNumbers(string text)
        {

            var builder = new StringBuilder();
            for (int i = 0; i < text.Length - 1; i++)
            {
                if ((Char.IsLetter(text[i]) && Char.IsDigit(text[i + 1])) || (Char.IsDigit(text[i]) && Char.IsLetter(text[i + 1])))
                {
                    builder.Append(text[i]);
                    builder.Append(" ");
                }
                else
                    builder.Append(text[i]);
            }

            builder.Append(text[text.Length - 1]);

            return builder.ToString();
        }

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            string spacedOption = SplitCharsAndNumbers(optionSymbol);
            var splitOption = spacedOption.Split(' ');

            // thinkorswim writes a '.' before the ticker: ".ROKU240913P300" gives "ROKU".
            symbol = splitOption[0].TrimStart('.');

            // TrimStart removes every leading '.', so a ticker part made only of dots is empty and
            // fails.
            return !string.IsNullOrEmpty(symbol);
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            string spacedOption = SplitCharsAndNumbers(optionSymbol);
            var splitOption = spacedOption.Split(' ');
            // The three slices are joined back in the same order, so this is just the first six
            // digits; a longer run such as "2409131" ignores the rest.
            var day = splitOption[1].Substring(4, 2);
            var month = splitOption[1].Substring(2, 2);
            var year = splitOption[1].Substring(0, 2);

            var dateString = year + month + day;

            // "240913" reads as 13 September 2024; a month such as "13" fails.
            return DateTime.TryParseExact(dateString, "yyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            string spacedOption = SplitCharsAndNumbers(optionSymbol);
            var splitOption = spacedOption.Split(' ');
            // The type part must be exactly "P" or "C"; "PUT" or lower-case "p" split into this
            // part but return false.
            var typeString = splitOption[2];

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
            string spacedOption = SplitCharsAndNumbers(optionSymbol);
            var splitOption = spacedOption.Split(' ');
            // The fourth part keeps any '.' because '.' is no boundary: "300.0" stays whole.
            var priceString = splitOption[3];
            // Invariant culture reads '.' as the decimal point, so "300.0" gives 300; the strike
            // is not scaled.
            return double.TryParse(priceString, NumberStyles.Any, CultureInfo.InvariantCulture, out price);
        }
    }
}

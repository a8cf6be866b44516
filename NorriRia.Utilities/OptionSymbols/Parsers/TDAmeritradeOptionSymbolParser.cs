/*
 * Reads an option symbol made of a ticker and a rest joined by one underscore, and builds an
 * OptionSymbolModel holding the ticker, expiry, call or put, and strike. TryParse runs the length
 * and shape checks, then each field helper in turn. Every helper splits the raw text on '_' again,
 * so no state is shared between them. The helpers read fixed positions in the part after the
 * underscore, so they must only run after OptionSymbolIsValid has passed.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Linq;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    /// <summary>
    /// The expected form is "&lt;ticker&gt;_&lt;MMddyy&gt;&lt;C|P&gt;&lt;strike&gt;", for example
    /// "ABC_091324P300".
    /// </summary>
    internal class TDAmeritradeOptionSymbolParser : IOptionSymbolParser
    {
        /// <summary>
        /// The &amp;&amp; chain stops at the first false, so TryGetDate and TryGetType only run
        /// once the part after the underscore has at least seven characters; if they ran earlier,
        /// their Substring calls could throw.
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

        /// <summary>
        /// The accepted length is 11 to 18 characters.
        /// </summary>
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length > 10 && optionSymbol.Length < 19;

        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // There must be exactly one underscore, with at least a date and a type letter after it.
            var optionSplit = optionSymbol.Split('_');
            // For "ABC_091324P300" the parts are "ABC" and "091324P300". A part of exactly seven
            // characters passes with an empty strike, which TryGetPrice then rejects because an
            // empty string does not parse as a double.
            if (optionSplit.Length != 2 || optionSplit[1].Length < 7)
                return false;
            return true;
        }

        private bool TryGetSymbol(string optionSymbol, out string symbol)
        {
            var optionSplit = optionSymbol.Split('_');

            symbol = optionSplit[0];

            // The ticker must be non-empty and at most five characters, and it must also pass
            // IsAlphabets.
            return !string.IsNullOrEmpty(symbol) && !symbol.Contains(" ") && symbol.Length <= 5 && symbol.IsAlphabets();
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            var optionSplit = optionSymbol.Split('_');

            // The date order here is month, day, year: "091324" is 13 September 2024.
            return DateTime.TryParseExact(optionSplit[1].Substring(0, 6), "MMddyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            var optionSplit = optionSymbol.Split('_');

            // Index 6 is the character right after the six date digits, so "091324P300" gives "P".
            // The match is case-sensitive, so a lowercase "p" falls to the default case.
            switch (optionSplit[1].Substring(6, 1))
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
            var optionSplit = optionSymbol.Split('_');
            var dateAndPriceString = optionSplit[1];
            // Index 7 skips the six date digits and the type letter, so "091324P300" leaves "300".
            var priceString = dateAndPriceString.Substring(7);

            // The strike is whatever follows the type letter, with or without decimals, read with
            // invariant culture.
            return double.TryParse(priceString, NumberStyles.Any, CultureInfo.InvariantCulture, out price);
        }
    }
}

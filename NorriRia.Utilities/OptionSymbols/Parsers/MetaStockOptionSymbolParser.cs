/*
 * Reads option symbols made of ticker letters, a single month-and-side letter, day and two-digit
 * year digits, and a strike followed by a dotted suffix. TryParse chains its checks with
 * short-circuit &&, so each later helper may index split parts that earlier checks proved exist.
 * The helpers share no state: each one calls SplitCharsAndNumbers again on the original text and
 * splits the result on the space. The last letter carries two facts at once: A to L are calls and
 * M to X are puts, and each run steps through January to December.
 */
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.OptionSymbols.Models;
using System;
using System.Globalization;
using System.Text;

namespace NorriRia.Utilities.OptionSymbols.Parsers
{
    internal class MetaStockOptionSymbolParser : IOptionSymbolParser
    {
        /// <summary>
        /// Leaves optionSymbol null and returns false at the first failed step; a model is built
        /// only when all six steps succeed.
        /// </summary>
        public bool TryParse(string text, out OptionSymbolModel optionSymbol)
        {
            optionSymbol = null;

            // Order matters: the length check gives SplitCharsAndNumbers non-empty text, the shape
            // check guarantees two parts and a digit run of at least five characters, and
            // TryGetDate, which rejects unknown month letters, runs before TryGetType.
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
        /// The accepted length is 13 to 18 characters, for example "XYZA150124500.U", which is 15:
        /// a ticker of 1 to 5 letters, the month letter, ddyy, the strike in cents and ".U".
        /// </summary>
        private bool OptionSymbolLengthIsValid(string optionSymbol) => optionSymbol.Length  > 12 && optionSymbol.Length < 19;

        /// <summary>
        /// Only a letter run and a digit run long enough for the date; text of other formats
        /// splits into other parts, and is not read here.
        /// </summary>
        private bool OptionSymbolIsValid(string optionSymbol)
        {
            // Text that already has a space, or a letter after the digits such as
            // "XYZA150124500U", splits into three parts and fails; text with no letter/digit
            // boundary gives one part.
            var splitOpt = SplitCharsAndNumbers(optionSymbol).Split(' ');
            // Text starting with a digit has digits in the first part, which IsAlphabets rejects;
            // a lower-case final letter passes here and is turned away later by GetMonth.
            return splitOpt.Length == 2 && splitOpt[0].IsAlphabets() && splitOpt[1].Length > 4;
        }

        /// <summary>
        /// Inserts a space wherever a letter meets a digit, in either order, so that
        /// "XYZA150124500.U" becomes "XYZA 150124500.U". A '.' is neither a letter nor a digit, so
        /// it and the letter after it stay inside the digit run.
        /// </summary>
        private string SplitCharsAndNumbers(string text)
        {

            var builder = new StringBuilder();
            // Stops one short of the end so text[i + 1] stays in range; the last character is
            // appended after the loop, which needs text of at least one character.
            for (int i = 0; i < text.Length - 1; i++)
            {
                // Char.IsLetter and Char.IsDigit also accept non-ASCII letters and digits, so
                // those split too.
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
            string spacedOpt = SplitCharsAndNumbers(optionSymbol);
            var splitOpt = spacedOpt.Split(' ');
            // Drops the final letter, which is the month code: "XYZA" gives "XYZ"; a letter run of
            // one character leaves an empty symbol and fails.
            symbol = splitOpt[0].Substring(0, splitOpt[0].Length - 1);

            return !string.IsNullOrEmpty(symbol);
        }

        private bool TryGetDate(string optionSymbol, out DateTime date)
        {
            string spacedOpt = SplitCharsAndNumbers(optionSymbol);
            var splitOpt = spacedOpt.Split(' ');

            // The digit run starts with the day and then the two-digit year: "150124500.U" gives
            // day 15 and year 01.
            var day = splitOpt[1].Substring(0, 2);
            // The month letter is the last character of the letter run, "A" in "XYZA".
            var month = GetMonth(splitOpt[0].Substring(splitOpt[0].Length - 1));
            var year = splitOpt[1].Substring(2, 2);

            // With day "15", month "A" as "01" and year "01" this is "15/01/01", parsed as 15
            // January 2001.
            var dateString = day + "/" + month + "/" + year;

            // Exact parsing also rejects impossible days, so day "31" with month letter "B" fails.
            return DateTime.TryParseExact(dateString, "dd/MM/yy", CultureInfo.InvariantCulture, DateTimeStyles.None, out date);
        }

        /// <summary>
        /// Turns the month-and-side letter into a two-digit month; both A–L and M–X count from 01
        /// to 12, so "C" and "O" both give "03". Only upper-case letters are matched.
        /// </summary>
        private string GetMonth(string monthCode)
        {
            switch (monthCode)
            {
                case "A":
                    return "01";
                case "B":
                    return "02";
                case "C":
                    return "03";
                case "D":
                    return "04";
                case "E":
                    return "05";
                case "F":
                    return "06";
                case "G":
                    return "07";
                case "H":
                    return "08";
                case "I":
                    return "09";
                case "J":
                    return "10";
                case "K":
                    return "11";
                case "L":
                    return "12";
                case "M":
                    return "01";
                case "N":
                    return "02";
                case "O":
                    return "03";
                case "P":
                    return "04";
                case "Q":
                    return "05";
                case "R":
                    return "06";
                case "S":
                    return "07";
                case "T":
                    return "08";
                case "U":
                    return "09";
                case "V":
                    return "10";
                case "W":
                    return "11";
                case "X":
                    return "12";
                default:
                    // A "0" month cannot satisfy "MM" in TryGetDate, so unknown or lower-case
                    // letters make the date step fail.
                    return "0";
            }
        }

        /// <summary>
        /// Reads the same last letter as GetMonth and takes the side from its half of the range:
        /// "XYZA…" is a January call and "XYZM…" a January put.
        /// </summary>
        private bool TryGetType(string optionSymbol, out OptionSymbolType type)
        {
            string spacedOpt = SplitCharsAndNumbers(optionSymbol);
            var splitOpt = spacedOpt.Split(' ');
            var monthCode = splitOpt[0].Substring(splitOpt[0].Length - 1);

            switch (monthCode)
            {
                //Call
                case "A":
                    type = OptionSymbolType.Call;
                    return true;
                case "B":
                    type = OptionSymbolType.Call;
                    return true;
                case "C":
                    type = OptionSymbolType.Call;
                    return true;
                case "D":
                    type = OptionSymbolType.Call;
                    return true;
                case "E":
                    type = OptionSymbolType.Call;
                    return true;
                case "F":
                    type = OptionSymbolType.Call;
                    return true;
                case "G":
                    type = OptionSymbolType.Call;
                    return true;
                case "H":
                    type = OptionSymbolType.Call;
                    return true;
                case "I":
                    type = OptionSymbolType.Call;
                    return true;
                case "J":
                    type = OptionSymbolType.Call;
                    return true;
                case "K":
                    type = OptionSymbolType.Call;
                    return true;
                case "L":
                    type = OptionSymbolType.Call;
                    return true;

                //Put
                case "M":
                    type = OptionSymbolType.Put;
                    return true;
                case "N":
                    type = OptionSymbolType.Put;
                    return true;
                case "O":
                    type = OptionSymbolType.Put;
                    return true;
                case "P":
                    type = OptionSymbolType.Put;
                    return true;
                case "Q":
                    type = OptionSymbolType.Put;
                    return true;
                case "R":
                    type = OptionSymbolType.Put;
                    return true;
                case "S":
                    type = OptionSymbolType.Put;
                    return true;
                case "T":
                    type = OptionSymbolType.Put;
                    return true;
                case "U":
                    type = OptionSymbolType.Put;
                    return true;
                case "V":
                    type = OptionSymbolType.Put;
                    return true;
                case "W":
                    type = OptionSymbolType.Put;
                    return true;
                case "X":
                    type = OptionSymbolType.Put;
                    return true;

                // Within TryParse this is not reached, since any letter outside A–X has already
                // failed in TryGetDate.
                default:
                    type = OptionSymbolType.Call;
                    return false;
            }
        }

        /// <summary>
        /// Reads everything in the digit run after the date, up to the first '.', and divides it by
        /// 100.
        /// </summary>
        private bool TryGetPrice(string optionSymbol, out double price)
        {
            string spacedOpt = SplitCharsAndNumbers(optionSymbol);
            var splitOpt = spacedOpt.Split(' ');

            // The strike starts after the four date digits: "150124500.U" gives "24500.U".
            var priceString = splitOpt[1].Substring(4);
            // With no '.' the whole remainder is kept as prices[0].
            var prices = priceString.Split('.');

            // The part before ".U" is the strike in cents, so "24500" gives 245 and "24550" 245.5.
            var priceValue = prices[0];

            // A digit run such as "1501.U" leaves an empty strike, which fails to parse and
            // rejects the symbol.
            if (!double.TryParse(priceValue, NumberStyles.Any, CultureInfo.InvariantCulture, out price))
                return false;
            // Example: "00050" parses to 50 and gives 0.5.
            price /= 100;
            return true;
        }
    }
}

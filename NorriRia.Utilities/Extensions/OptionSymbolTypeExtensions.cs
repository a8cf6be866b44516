using NorriRia.Utilities.OptionSymbols;
using System;

namespace NorriRia.Utilities.Extensions
{
    public static class OptionSymbolTypeExtensions
    {
        /// <summary>
        /// Try parse a string to an option symbol type
        /// </summary>
        /// <param name="typeString">The option symbol type string</param>
        /// <param name="type">The output option symbol type</param>
        /// <returns></returns>
        public static bool TryParseToOptionSymbolType(this string typeString, out OptionSymbolType type)
        {
            // Put is only a placeholder when the result is false.
            type = OptionSymbolType.Put;

            if (string.IsNullOrEmpty(typeString))
                return false;

            // Matching ignores case: "p", "Put" and "PUT" all give Put.
            switch (typeString.ToUpper())
            {
                case "P":
                case "PUT":
                    type = OptionSymbolType.Put;
                    return true;
                case "C":
                case "CALL":
                    type = OptionSymbolType.Call;
                    return true;
                default:
                    return false;
            }
        }
    }
}

namespace NorriRia.Utilities.Extensions
{
    public static class NumbersExtensions
    {
        /// <summary>
        /// Try parse an integer string to an integer
        /// </summary>
        /// <param name="integerString">The integer string</param>
        /// <param name="integerValue">The output integer value</param>
        /// <returns></returns>
        public static bool TryParseToInteger(this string integerString, out int integerValue)
        {
            // Parses using the current culture and default integer style, so leading and trailing
            // whitespace and a sign are allowed.
            var isInteger = int.TryParse(integerString, out int integer);
            if (isInteger)
            {
                integerValue = integer;
                return true;
            }
            // On failure the output is always 0, never a partial value.
            integerValue = 0;
            return false;
        }

        /// <summary>
        /// Try parse a double string to a double
        /// </summary>
        /// <param name="doubleString">The double string</param>
        /// <param name="doubleValue">The output double value</param>
        /// <returns></returns>
        public static bool TryParseToDouble(this string doubleString, out double doubleValue)
        {
            // Parses using the current culture, so the decimal separator depends on the machine's
            // settings.
            var isDouble = double.TryParse(doubleString, out double doubleOutput);
            if (isDouble)
            {
                doubleValue = doubleOutput;
                return true;
            }
            // On failure the output is 0.0, which callers cannot tell apart from a real zero
            // without the return value.
            doubleValue = 0.0;
            return false;
        }

        /// <summary>
        /// Try parse a float string to a float
        /// </summary>
        /// <param name="floatString">The float string</param>
        /// <param name="floatValue">The output float value</param>
        /// <returns></returns>
        public static bool TryParseToFloat(this string floatString, out float floatValue)
        {
            // Parses using the current culture, the same as TryParseToDouble.
            var isFloat = float.TryParse(floatString, out float floatOutput);
            if (isFloat)
            {
                floatValue = floatOutput;
                return true;
            }
            floatValue = 0.0f;
            return false;
        }

        /// <summary>
        /// Try parse a decimal string to a decimal
        /// </summary>
        /// <param name="decimalString">The decimal string</param>
        /// <param name="decimalValue">The output decimal value</param>
        /// <returns></returns>
        public static bool TryParseToDecimal(this string decimalString, out decimal decimalValue)
        {
            // Parses using the current culture, the same as TryParseToDouble.
            var isDecimal = decimal.TryParse(decimalString, out decimal decimalOutput);
            if (isDecimal)
            {
                decimalValue = decimalOutput;
                return true;
            }
            decimalValue = 0.0M;
            return false;
        }
    }
}

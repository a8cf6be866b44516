/*
 * Parses a string as a DateTime, first as an OLE Automation day count and then as date text,
 * giving the default DateTime and false when both fail.
 */
using System;

namespace NorriRia.Utilities.Extensions
{
    public static class DateTimeExtensions
    {
        public static bool TryParseToDateTime(this string dateString, out DateTime date)
        {
            var isDouble = double.TryParse(dateString, out double dateValue);
            if (isDouble)
            {
                try
                {
                    // Out-of-range numbers throw here and fall through to the text parse.
                    date = DateTime.FromOADate(dateValue);
                    return true;
                }
                catch (ArgumentException)
                {
                }
            }

            var isDate = DateTime.TryParse(dateString, out DateTime dateFromString);
            if (isDate)
            {
                date = dateFromString;
                return true;
            }

            date = new DateTime();
            return false;
        }
    }
}

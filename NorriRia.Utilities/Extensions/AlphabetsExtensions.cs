/*
 * Checks that a string is one or more ASCII letters or spaces; empty text and any digit or
 * punctuation fail.
 */
using System.Text.RegularExpressions;

namespace NorriRia.Utilities.Extensions
{
    public static class AlphabetsExtensions
    {
        public static bool IsAlphabets(this string inputString)
        {
            Regex regex = new Regex("^[a-zA-Z ]+$");
            return regex.IsMatch(inputString);
        }
    }
}

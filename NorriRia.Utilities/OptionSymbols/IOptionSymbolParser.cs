/*
 * Turns text into an option symbol model; the bool reports success.
 */
using NorriRia.Utilities.OptionSymbols.Models;

namespace NorriRia.Utilities.OptionSymbols 
{
    interface IOptionSymbolParser 
    {
        bool TryParse(string text, out OptionSymbolModel optionSymbol);
    }
}

/*
 * Renders an option symbol back into its text form.
 */
namespace NorriRia.Utilities.OptionSymbols 
{
    interface IOptionSymbolPresenter 
    {
        string GetStringRepresentation(OptionSymbol optionSymbol);
    }
}

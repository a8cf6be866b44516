/*
 * Tells call options apart from put options.
 */
namespace NorriRia.Utilities.OptionSymbols
{
    public enum OptionSymbolType
  {
    /// <summary>
    /// Values start at 1, so an unset zero value matches neither member.
    /// </summary>
    Call = 1,
    Put = 2
  }
}

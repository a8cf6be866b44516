/*
 * Order kinds numbered 1 to 7; the default 0 matches none.
 */
namespace NorriRia.Utilities.Models.Enums
{
    public enum OrderType
    {
        MARKET = 1,
        LIMIT = 2,
        STOP = 3,
        STOP_LIMIT = 4,
        DEBIT = 5,
        CREDIT = 6,
        EVEN = 7
    }
}

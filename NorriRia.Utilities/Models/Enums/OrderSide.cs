/*
 * Order directions numbered 1 to 9, so the default value 0 matches no member.
 */
namespace NorriRia.Utilities.Models.Enums
{
    public enum OrderSide
    {
        BUY = 1,
        SELL = 2,
        BUY_TO_OPEN = 3,
        SELL_TO_OPEN = 4,
        BUY_TO_CLOSE = 5,
        SELL_TO_CLOSE = 6,
        BUY_TO_COVER = 7,
        SELL_TO_COVER = 8,
        SELL_SHORT = 9,
    }
}

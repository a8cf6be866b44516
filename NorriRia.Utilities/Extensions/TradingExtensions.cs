/*
 * Turns free-text order descriptions into OrderSide and OrderType values. Both methods set a
 * fallback output, reject null or empty text, upper-case it and compare it against fixed
 * spellings, returning false for anything unlisted. Matching is exact after upper-casing, so
 * leading or trailing whitespace or doubled inner spaces make a spelling fail.
 */
using NorriRia.Utilities.Models.Enums;
using System;

namespace NorriRia.Utilities.Extensions
{
    public static class TradingExtensions
    {
        /// <summary>
        /// Try parse a string to an order side
        /// </summary>
        /// <param name="sideString">The order side string</param>
        /// <param name="side">The output order side</param>
        /// <returns></returns>
        public static bool TryParseToOrderSide(this string sideString, out OrderSide side)
        {
            // BUY is also the output when false is returned, so callers must check the result
            // rather than the value.
            side = OrderSide.BUY;

            // Null is caught here before ToUpper; whitespace-only text is not caught and simply
            // matches no case.
            if (string.IsNullOrEmpty(sideString))
                return false;

            // Case is ignored only through ToUpper: "Buy To Close" becomes "BUY TO CLOSE" and maps
            // to BUY_TO_CLOSE.
            switch (sideString.ToUpper())
            {
                case "B":
                case "BUY":
                    side = OrderSide.BUY;
                    return true;
                case "S":
                case "SELL":
                    side = OrderSide.SELL;
                    return true;
                // The multi-word sides accept each mix of one space or none between the words,
                // such as "BUYTO OPEN".
                case "BTO":
                case "BUY TO OPEN":
                case "BUYTOOPEN":
                case "BUY TOOPEN":
                case "BUYTO OPEN":
                    side = OrderSide.BUY_TO_OPEN;
                    return true;
                // BTCL and BTCO keep close and cover apart; "BTC" alone matches nothing.
                case "BTCL":
                case "BUY TO CLOSE":
                case "BUYTOCLOSE":
                case "BUY TOCLOSE":
                case "BUYTO CLOSE":
                    side = OrderSide.BUY_TO_CLOSE;
                    return true;
                case "STO":
                case "SELLTOOPEN":
                case "SELL TO OPEN":
                case "SELLTO OPEN":
                case "SELL TOOPEN":
                    side = OrderSide.SELL_TO_OPEN;
                    return true;
                case "STCL":
                case "SELLTOCLOSE":
                case "SELL TO CLOSE":
                case "SELLTO CLOSE":
                case "SELL TOCLOSE":
                    side = OrderSide.SELL_TO_CLOSE;
                    return true;
                case "BTCO":
                case "BUY TO COVER":
                case "BUYTOCOVER":
                case "BUY TOCOVER":
                case "BUYTO COVER":
                    side = OrderSide.BUY_TO_COVER;
                    return true;
                case "STCO":
                case "SELLTOCOVER":
                case "SELL TO COVER":
                case "SELLTO COVER":
                case "SELL TOCOVER":
                    side = OrderSide.SELL_TO_COVER;
                    return true;
                // Short-selling has only the joined and single-spaced forms plus SS.
                case "SS":
                case "SELLSHORT":
                case "SELL SHORT":
                    side = OrderSide.SELL_SHORT;
                    return true;
                default:
                    return false;
            }
        }

        /// <summary>
        /// Try parse a string to an order type
        /// </summary>
        /// <param name="typeString">The order type string</param>
        /// <param name="type">The output order type</param>
        /// <returns></returns>
        public static bool TryParseToOrderType(this string typeString, out OrderType type)
        {
            // MARKET is also the output for a false result.
            type = OrderType.MARKET;

            if (string.IsNullOrEmpty(typeString))
                return false;

            // These letter codes differ from TryParseToOrderSide: here "S" is STOP and "C" is
            // CREDIT.
            switch (typeString.ToUpper())
            {
                case "M":
                case "MARKET":
                case "MKT":
                    type = OrderType.MARKET;
                    return true;
                case "L":
                case "LMT":
                case "LIMIT":
                    type = OrderType.LIMIT;
                    return true;
                case "S":
                case "STOP":
                    type = OrderType.STOP;
                    return true;
                // Stop-limit is accepted only as "SL" or "STOPLIMIT"; "STOP LIMIT" with a space
                // returns false.
                case "SL":
                case "STOPLIMIT":
                    type = OrderType.STOP_LIMIT;
                    return true;
                // DEBIT, CREDIT and EVEN each accept several abbreviations, such as "DEB", "CR" or
                // "EVE".
                case "DB":
                case "DEBIT":
                case "DEB":
                case "D":
                    type = OrderType.DEBIT;
                    return true;
                case "C":
                case "CR":
                case "CRE":
                case "CREDIT":
                    type = OrderType.CREDIT;
                    return true;
                case "E":
                case "EV":
                case "EVE":
                case "EVEN":
                    type = OrderType.EVEN;
                    return true;
                default:
                    return false;
            }
        }
    }
}

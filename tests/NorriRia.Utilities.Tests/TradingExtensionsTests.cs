/*
 * Unit tests pin how free text becomes order sides, order types, option types, integers and dates
 * through string extension methods, each test asserting the boolean a TryParse call returns and,
 * on success, its out value.
 */
using System;
using NorriRia.Utilities.Extensions;
using NorriRia.Utilities.Models.Enums;
using NorriRia.Utilities.OptionSymbols;
using Xunit;

namespace NorriRia.Utilities.Tests
{
    // The parsing rules the trading functions rest on: a user's text becomes an order side, an
    // order type, an option type or a date.
    public class TradingExtensionsTests
    {
        /// <summary>
        /// Abbreviations, spaced phrases and run-together names in any case all map to the same
        /// enum values.
        /// </summary>
        [Theory]
        [InlineData("b", OrderSide.BUY)]
        [InlineData("S", OrderSide.SELL)]
        [InlineData("buy to open", OrderSide.BUY_TO_OPEN)]
        [InlineData("STCL", OrderSide.SELL_TO_CLOSE)]
        [InlineData("SellShort", OrderSide.SELL_SHORT)]
        public void OrderSideIsReadFromItsNamesAndAbbreviations(string text, OrderSide expected)
        {
            Assert.True(text.TryParseToOrderSide(out var side));
            Assert.Equal(expected, side);
        }

        [Fact]
        public void TheSameLetterMeansSellAsASideAndStopAsAType()
        {
            // Side and type parsing use separate mappings, so one letter can mean different
            // things.
            Assert.True("s".TryParseToOrderType(out var type));
            Assert.Equal(OrderType.STOP, type);
            Assert.True("lmt".TryParseToOrderType(out type));
            Assert.Equal(OrderType.LIMIT, type);
        }

        [Fact]
        public void UnknownOrEmptyTextIsRefused()
        {
            Assert.False("hold".TryParseToOrderSide(out _));
            // Null input must return false rather than throw.
            Assert.False(((string)null).TryParseToOrderType(out _));
            Assert.False("x".TryParseToOptionSymbolType(out _));
            Assert.False("abc".TryParseToInteger(out var number));
            // A failed integer parse still leaves zero in the out value.
            Assert.Equal(0, number);
            Assert.False("not a date".TryParseToDateTime(out _));
            // An eight-digit run is refused, so not every number is accepted as a serial.
            Assert.False("20240913".TryParseToDateTime(out _));
        }

        [Fact]
        public void OptionTypeAndDatesAreRead()
        {
            Assert.True("Call".TryParseToOptionSymbolType(out var type));
            Assert.Equal(OptionSymbolType.Call, type);
            // A number is an Excel date serial before it is tried as text.
            Assert.True("44211".TryParseToDateTime(out var date));
            Assert.Equal(new DateTime(2021, 1, 15), date);
        }
    }
}

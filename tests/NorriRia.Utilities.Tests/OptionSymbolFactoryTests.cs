/*
 * Tests the option-symbol factory both ways: reading a broker's text into ticker, expiry, put or
 * call and strike, and building a symbol from those parts and then writing it with ToString. The
 * read, write and round-trip tests each run through the broker codes they list. Each refusal is
 * expected as NotImplementedException rather than a format error.
 */
using System;
using NorriRia.Utilities.Models;
using NorriRia.Utilities.OptionSymbols;
using Xunit;

namespace NorriRia.Utilities.Tests
{
    public class OptionSymbolFactoryTests
    {
        readonly OptionSymbolFactory _factory = new OptionSymbolFactory();

        [Fact]
        public void ReadsOneBrokersSymbolAndPresentsItInAnothers()
        {
            // The six digits after the padded ticker are yyMMdd, so 170505 is 2017-05-05, and the
            // last eight are the strike in thousandths, so 00116000 is 116.0.
            var symbol = _factory.Create("@COIN  170505P00116000", BrokerCodes.ThinkOrSwim);

            Assert.Equal("COIN", symbol.Symbol);
            Assert.Equal(new DateTime(2017, 5, 5), symbol.ExpiryDate);
            Assert.Equal(OptionSymbolType.Put, symbol.Type);
            Assert.Equal(116.0, symbol.StrikePrice);
            // The symbol is written in a different form from the one it was read in, with a whole
            // strike shown without decimals.
            Assert.Equal(".COIN170505P116", symbol.ToString());
        }

        [Fact]
        public void BuildsASymbolFromItsParts()
        {
            var symbol = _factory.Create("AAPL", new DateTime(2021, 1, 15), OptionSymbolType.Call, 150.5, BrokerCodes.QuoteMedia);

            // The form written here pads the ticker to six characters and writes the strike times
            // 1000 as eight digits: 150.5 becomes 00150500.
            Assert.Equal("@AAPL  210115C00150500", symbol.ToString());
        }

        [Fact]
        public void RefusesAStringNoParserAcceptsAndAnUnknownBroker()
        {
            Assert.Throws<NotImplementedException>(() => _factory.Create("x", BrokerCodes.QuoteMedia));
            Assert.Throws<NotImplementedException>(() => _factory.Create("", BrokerCodes.QuoteMedia));
            // Too short after the ticker for a date and a type letter; E*TRADE's form without its "$" or its type.
            foreach (var text in new[] { "ABCDE_12345", "ROKU 2409P300.0", "AAPLX 1705", "AAPLX 170505", "AAPL Jan 15 '21 150 Call", "AAPL Jan 15 '21 $150Call" })
                Assert.Throws<NotImplementedException>(() => _factory.Create(text, BrokerCodes.QuoteMedia));
            // Building from parts is also refused when the broker code is not one the factory
            // takes.
            Assert.Throws<NotImplementedException>(() => _factory.Create("AAPL", DateTime.Today, OptionSymbolType.Call, 1, "qm"));
        }

        /// <summary>
        /// Every row reads with the same broker code, so the factory must tell the format from the
        /// text alone; "ROKU_091324P300.5" is read as MMddyy, giving 2024-09-13.
        /// </summary>
        [Theory]
        [InlineData("AAPL 01/15/2021 150.00 P", "AAPL", 2021, 1, 15, OptionSymbolType.Put, 150.0)]
        [InlineData("AAPL 01/15/21 150 C", "AAPL", 2021, 1, 15, OptionSymbolType.Call, 150.0)]
        [InlineData("AAPL Jan 15 '21 $150 Call", "AAPL", 2021, 1, 15, OptionSymbolType.Call, 150.0)]
        [InlineData("AAPL  210115C00150000", "AAPL", 2021, 1, 15, OptionSymbolType.Call, 150.0)]
        [InlineData("ROKU 240913P300.0", "ROKU", 2024, 9, 13, OptionSymbolType.Put, 300.0)]
        [InlineData("ROKU_091324P300.5", "ROKU", 2024, 9, 13, OptionSymbolType.Put, 300.5)]
        [InlineData("A|20210115|1.00C", "A", 2021, 1, 15, OptionSymbolType.Call, 1.0)]
        public void EachBrokersFormatIsRead(string text, string ticker, int year, int month, int day, OptionSymbolType type, double strike)
        {
            var symbol = _factory.Create(text, BrokerCodes.QuoteMedia);

            Assert.Equal(ticker, symbol.Symbol);
            Assert.Equal(new DateTime(year, month, day), symbol.ExpiryDate);
            Assert.Equal(type, symbol.Type);
            Assert.Equal(strike, symbol.StrikePrice);
        }

        [Theory]
        [InlineData(BrokerCodes.QuoteMedia)]
        [InlineData(BrokerCodes.CharlesShwab)]
        [InlineData(BrokerCodes.YahooFinance)]
        [InlineData(BrokerCodes.TradeStation)]
        [InlineData(BrokerCodes.BarChart)]
        [InlineData(BrokerCodes.ESignal)]
        [InlineData(BrokerCodes.ETrade)]
        [InlineData(BrokerCodes.TDAmeritrade)]
        [InlineData(BrokerCodes.ThinkOrSwim)]
        [InlineData(BrokerCodes.InteractiveBrokers)]
        [InlineData(BrokerCodes.MetaStock)]
        [InlineData(BrokerCodes.Orion)]
        [InlineData(BrokerCodes.Tradier)]
        public void EachBrokersSymbolIsReadBackAsItsContract(string brokerCode)
        {
            // These contracts cover a five-letter ticker, a half-point strike and a four-digit
            // strike.
            var contracts = new[]
            {
                ("AAPL", new DateTime(2026, 12, 18), OptionSymbolType.Call, 250.0),
                ("SPY", new DateTime(2025, 6, 20), OptionSymbolType.Put, 432.5),
                ("GOOGL", new DateTime(2025, 1, 17), OptionSymbolType.Call, 1250.0)
            };
            foreach (var contract in contracts)
            {
                var text = _factory.Create(contract.Item1, contract.Item2, contract.Item3, contract.Item4, brokerCode).ToString();
                var read = _factory.Create(text, brokerCode);

                // The tuple comparison checks all four fields at once; strikes are compared as
                // exact doubles, so the written text must keep every digit of the strike.
                Assert.Equal(contract, (read.Symbol, read.ExpiryDate, read.Type, read.StrikePrice));
            }
        }

        [Theory]
        [InlineData("CS", "AAPL 01/15/2021 150.50 P")]
        [InlineData("BC", "AAPL|20210115|150.50P")]
        [InlineData("ET", "AAPL Jan 15 '21 $150.5 Put")]
        [InlineData("IB", "AAPL  210115P00150500")]
        [InlineData("TD", "AAPL_011521P150.5")]
        [InlineData("ON", "AAPL 210115P150.50")]
        public void EachBrokersFormatIsWritten(string brokerCode, string expected)
        {
            var symbol = _factory.Create("AAPL", new DateTime(2021, 1, 15), OptionSymbolType.Put, 150.5, brokerCode);

            // Each code writes the strike 150.5 in its own way: 150.50, 150.5, 00150500 or
            // 150.50P.
            Assert.Equal(expected, symbol.ToString());
        }
    }
}

Imports QuoteMedia.Streamer.Message.Marketdata
Imports Xunit

' The RTI engine: stream trades folded into one-minute bars of the regular session, and the
' indicator and field topics that the RealTimeIndicator cells resolve on them.
Public Class RtiTests

    ''' <summary>Hands a trade to the bar store as the QuoteMedia client hands on each PriceData.</summary>
    Private Shared Sub Trade(symbol As String, eastern As Date, price As Double, size As Long)
        Dim unixMs = CLng((TimeZoneInfo.ConvertTimeToUtc(Date.SpecifyKind(eastern, DateTimeKind.Unspecified), RtiTime.Eastern) - New Date(1970, 1, 1)).TotalMilliseconds)
        Dim message = New PriceData With {.Symbol = symbol, .Last = price, .Timestamp = unixMs, .LastTradeTime = unixMs, .LastTradeSize = size}
        RtiBarStore.OnPriceData(message.Symbol, message.Timestamp, message.LastTradeTime, message.Last, message.LastTradeSize, message.AccumulatedVolume, message.Vwap)
    End Sub

    <Fact>
    Public Sub StreamTradesMakeOneMinuteBarsThatIndicatorsAreComputedOn()
        ' A symbol of its own, and a session a week or more ahead, so neither bars saved by an
        ' earlier run nor the history that the backfill brings reach these minutes.
        Dim symbol = "RT" & String.Concat(Guid.NewGuid().ToString("N").Where(AddressOf Char.IsLetter).Take(4)).ToUpperInvariant()
        Dim day = Date.Today.AddDays(7)
        While day.DayOfWeek = DayOfWeek.Saturday OrElse day.DayOfWeek = DayOfWeek.Sunday
            day = day.AddDays(1)
        End While
        Dim topic = Function(kind As String, field As String, index As String) RtiEngine.BuildTopic(kind, symbol, 3, 1, field, "", index)

        ' Trades of a symbol that no cell has asked for are not kept.
        Trade(symbol, day.AddHours(10), 10, 100)
        Dim series As RtiSymbolSeries = Nothing
        Assert.False(RtiBarStore.TryGet(symbol, series))

        RtiEngine.Resolve(topic("field", "CLOSE", ""))
        Trade(symbol, day.AddHours(9.25), 5, 500)                ' before the regular session
        Trade(symbol, day.AddHours(10).AddSeconds(5), 10, 100)
        Trade(symbol, day.AddHours(10).AddSeconds(20), 12, 50)
        Trade(symbol, day.AddHours(10).AddSeconds(40), 9, 10)
        Trade(symbol, day.AddHours(10).AddSeconds(55), 11, 40)
        Trade(symbol, day.AddHours(10).AddMinutes(1).AddSeconds(10), 20, 100)
        Trade(symbol, day.AddHours(10).AddMinutes(2).AddSeconds(10), 30, 100)
        Trade(symbol, day.AddHours(10).AddMinutes(3).AddSeconds(10), 40, 100)
        Trade(symbol, day.AddHours(10).AddMinutes(3).AddSeconds(10), 40, 100)  ' the stream repeating itself
        Trade(symbol, day.AddHours(10).AddMinutes(1).AddSeconds(30), 99, 100)  ' older than the forming minute

        Assert.Equal(40.0, RtiEngine.Resolve(topic("field", "CLOSE", "")))
        Assert.Equal(100.0, RtiEngine.Resolve(topic("field", "VOLUME", "")))
        Assert.Equal(20.0, RtiEngine.Resolve(topic("field", "CLOSE", "2")))
        Assert.Equal({10.0, 12.0, 9.0, 11.0, 200.0},
                     {"OPEN", "HIGH", "LOW", "CLOSE", "VOLUME"}.Select(Function(f) CDbl(RtiEngine.Resolve(topic("field", f, "3")))).ToArray())
        Assert.Equal(30.0, CDbl(RtiEngine.Resolve(topic("sma", "CLOSE", ""))), 9)
        Assert.Equal(61.0 / 3, CDbl(RtiEngine.Resolve(topic("sma", "CLOSE", "1"))), 9)
        Assert.Equal(29.0, RtiEngine.Resolve(topic("changefrom", "", "3")))
        Assert.StartsWith("#ERR:", CStr(RtiEngine.Resolve(topic("nosuch", "CLOSE", ""))))
        Assert.Equal(RtiEngine.NotAvailable, RtiEngine.Resolve(symbol & "#3#1"))
    End Sub

    <Fact>
    Public Sub AStreamTradeAtTheNewYorkOpenFallsInTheBarOf0930()
        Dim symbol = "RT" & String.Concat(Guid.NewGuid().ToString("N").Where(AddressOf Char.IsLetter).Take(4)).ToUpperInvariant()
        Dim day = Date.Today.AddDays(7)
        While day.DayOfWeek = DayOfWeek.Saturday OrElse day.DayOfWeek = DayOfWeek.Sunday
            day = day.AddDays(1)
        End While
        RtiEngine.Resolve(RtiEngine.BuildTopic("field", symbol, 1, 1, "CLOSE", "", ""))
        ' The stream stamps its trades in Unix time: this one at 09:30:10 in New York.
        Dim utc = TimeZoneInfo.ConvertTimeToUtc(Date.SpecifyKind(day.AddHours(9.5).AddSeconds(10), DateTimeKind.Unspecified), TimeZoneInfo.FindSystemTimeZoneById("America/New_York"))
        Dim unixMs = CLng((utc - New Date(1970, 1, 1)).TotalMilliseconds)
        RtiBarStore.OnPriceData(symbol, unixMs, unixMs, 10.0, 100L, Nothing, Nothing)
        Dim series As RtiSymbolSeries = Nothing
        RtiBarStore.TryGet(symbol, series)
        Assert.Equal(day.AddHours(9.5), series.GetBars(1, True, True).Last().Start)
    End Sub
End Class

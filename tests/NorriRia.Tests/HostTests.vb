Imports AddinExpress.MSO
Imports Xunit

' The start: the add-in loaded as the host program loads it, on the local data stand-in.
<Collection("DataServer")>
Public Class HostTests

    <Fact>
    Public Sub TheAddinStartsWithItsRibbonAndItsWorksheetFunctions()
        RibbonTests.WithAddin(Sub(app, host, addin)
            host.LoadXll(GetType(NorriRia.XLLModule1))

            Dim captions = host.RibbonControls(True).Select(Function(c) c.Caption).ToList()
            Assert.Contains("Refresh All", captions)
            Assert.Contains("Settings", captions)

            Dim names = host.FunctionNames()
            Assert.Contains("FirstDayInMonth", names, StringComparer.OrdinalIgnoreCase)
            Assert.Contains("TFL_AbandonedBaby", names, StringComparer.OrdinalIgnoreCase)
            ' Numbers arrive as doubles, as a worksheet passes them: month 3 of 2024 gives 1 March
            ' 2024.
            Assert.Equal(#3/1/2024#, host.CallFunction("FirstDayInMonth", {3.0, 2024.0}))
        End Sub)
    End Sub

    <Fact>
    Public Sub TheBarchartFeedIsConnectedOnceTheWorkbookOpens()
        ' The feed state before the test is kept so that the Finally block can write it back into
        ' the options.
        Dim realTime As Boolean = Barchart.RTDIsActive
        Dim options = New ApplicationOptions() With {.BarChartUseRealTime = True}
        ' The feed is disconnected first, so a connection seen below must come from the add-in's
        ' own start-up.
        Barchart.DisconnectBarchart()
        Try
            RibbonTests.WithAddin(Sub(app, host, addin)
                ' Any RTD answer other than the not-connected message counts as a connected feed.
                Assert.NotEqual("Data feed not connected.", host.Rtd("norriria.norririartd", "", {"RealTime", "AAPL", "LAST", ""}))
            End Sub)
        Finally
            options.BarChartUseRealTime = realTime
        End Try
    End Sub

End Class

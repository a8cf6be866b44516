Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization.Formatters.Binary
Imports AddinExpress.MSO
Imports LogicNP.CryptoLicensing
Imports NorriRia.Common
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The add-in's shared modules: the licence stays refused, and the rules that the jobs rest
' on: the cache's expiry and keys, the group call that fills it, the Excel helpers' table printing.
<Collection("DataServer")>
Public Class SharedModuleTests

    <Fact>
    Public Sub TheLicenceStaysRefusedWhateverCodeIsStored()
        Dim stored = New CryptoLicense(LicenseStorageMode.ToRegistry, "")
        Try
            stored.LicenseCode = "FgYAAAKdqlmzcgPZAR4ABHVzZXJAZXhhbXBsZS5jb20jbTQjMQ=="
            stored.UserData = "user@example.com#m4#1"
            stored.Save()

            Assert.Equal("m4", Licensing.GetSubscriptionCode())
            Assert.False(Licensing.IsLicenseValid())
            For Each type As Licensing.SubscribedLicenseType In [Enum].GetValues(GetType(Licensing.SubscribedLicenseType))
                Assert.True(Licensing.IsLicenseNotValid(type))
            Next
            Assert.Throws(Of NotLicensedException)(Sub() Licensing.EnsureLicenseIsValid())
        Finally
            stored.Remove()
        End Try
    End Sub

    <Fact>
    Public Sub TheCacheKeysByShortUrlAndExpiresByKindOfData()
        Dim cache = New ExtendedMemoryCache("expiry")
        Dim main = publicvars.mainurlforapisetting
        Assert.Equal(DataServerFixture.Root & "api/", main)
        Dim shortTime = publicvars.Short_Time, mediumTime = publicvars.Medium_Time
        Dim expiry = Function(key As String) CType(cache.Get(key.ToUpper()), ExtendedCacheItem).Expiration.LocalDateTime
        Try
            cache.Add(main & "Historical/aapl/2024-01-02/close", "185.2")
            cache.Add(main & "get_stockprofile/AAPL/sector", "Technology")
            cache.Add(main & "keystatistics/AAPL/beta", "1.2")
            publicvars.Short_Time = 5
            publicvars.Medium_Time = 5
            cache.Add(main & "get_lastprice/AAPL", "190.1")
            cache.Add(main & "get_changeprice/AAPL", "NA", Date.Now.AddSeconds(-10))

            Assert.Equal("185.2", cache.GetCacheValue("historical/AAPL/2024-01-02/Close"))
            Assert.InRange(expiry("Historical/aapl/2024-01-02/close"), Date.Now.AddSeconds(3590), Date.Now.AddDays(3))
            Assert.InRange(expiry("get_stockprofile/AAPL/sector"), Date.Now.AddSeconds(8990), Date.Now.AddSeconds(9000))
            Assert.InRange(expiry("keystatistics/AAPL/beta"), Date.Now.AddSeconds(3190), Date.Now.AddSeconds(3200))
            Assert.InRange(expiry("get_lastprice/AAPL"), Date.Now.AddSeconds(25), Date.Now.AddSeconds(30))
            Assert.Equal("NA", cache.GetCacheValue("get_changeprice/aapl"))
            Assert.InRange(expiry("get_changeprice/AAPL"), Date.Now.AddSeconds(25), Date.Now.AddSeconds(30))

            cache.Add(main & "get_lastprice/AAPL", "191", shouldOverwrite:=False)
            Assert.Equal("190.1", cache.GetCacheValue("GET_LASTPRICE/AAPL"))
            cache.Add(main & "get_lastprice/AAPL", "192")
            Assert.Equal("192", cache.GetCacheValue("GET_LASTPRICE/AAPL"))
        Finally
            publicvars.Short_Time = shortTime
            publicvars.Medium_Time = mediumTime
            cache.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheSavedCacheLoadsBackWithItsExpiriesAndOnlyItsOwnTypes()
        Dim file = Path.Combine(XLLModule1.XLLContainer.GetTempFolder(), "DataFile.dat")
        Dim earlier As Byte() = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
        Dim saved = New ExtendedMemoryCache("saved"), loaded = New ExtendedMemoryCache("loaded"), refused = New ExtendedMemoryCache("refused")
        Try
            saved.Add("get_lastprice/MSFT", "410.5")
            saved.Add("keystatistics/MSFT/beta", "0.9")
            ' An entry whose own expiry has passed since it was cached.
            saved.Set("GET_LASTPRICE/IBM", New ExtendedCacheItem("170", Date.Now.AddMinutes(-1)), Date.Now.AddHours(1))
            saved.SaveToFile()
            loaded.Add("keystatistics/MSFT/beta", "1.1")
            loaded.LoadFromFile()

            Assert.Equal("410.5", loaded.GetCacheValue("get_lastprice/msft"))
            Assert.Equal("1.1", loaded.GetCacheValue("keystatistics/MSFT/beta"))
            Assert.Null(loaded.GetCacheValue("get_lastprice/IBM"))

            Using stream = New GZipStream(IO.File.Create(file), CompressionMode.Compress)
                Call New BinaryFormatter().Serialize(stream, New Hashtable From {{"GET_LASTPRICE/MSFT", New Uri("http://127.0.0.1/")}})
            End Using
            refused.LoadFromFile()
            Assert.Equal(0, refused.GetCount())
        Finally
            If earlier Is Nothing Then IO.File.Delete(file) Else IO.File.WriteAllBytes(file, earlier)
            saved.Dispose()
            loaded.Dispose()
            refused.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TheGroupCallBatchesTheWaitListIntoTheCache()
        Dim main = publicvars.mainurlforapisetting
        Dim urls = Enumerable.Range(0, 150).Select(Function(i) $"{main}Historical/MSFT/{#1/2/2023#.AddDays(i):yyyy-MM-dd}/close").ToList()
        ' A route that the batch leaves out, fetched on its own.
        Dim annualized = $"{main}StockReturn/MSFT/2023-1-2/2023-6-30/annualized"
        publicvars.mycache.ClearKeys(urls.Concat({annualized}).Select(Function(u) XLLModule1.XLLContainer.ShortURL(u).ToUpper()).ToArray())
        publicvars.RefreshingData = True
        Try
            For Each url In urls.Concat(urls.Take(10))
                Assert.Equal("Refreshing", XLLModule1.XLLContainer.WebClientAlternative_string(url))
            Next
            Assert.Equal(150, GroupCalls.ApiCallWaitlistCount())
            urls.Add(annualized)
            Assert.Equal("Refreshing", XLLModule1.XLLContainer.WebClientAlternative_string(annualized))

            ' Dispatched as from Excel's ribbon, whose thread goes back to its message loop.
            Assert.True(Task.Run(Function() GroupCalls.RunGroupCall()).Result)
            Assert.Equal(0, GroupCalls.ApiCallWaitlistCount())
            Dim deadline = Date.UtcNow.AddSeconds(30)
            While urls.Any(Function(u) publicvars.mycache.GetCacheValue(XLLModule1.XLLContainer.ShortURL(u)) Is Nothing) AndAlso Date.UtcNow < deadline
                Threading.Thread.Sleep(100)
            End While
        Finally
            publicvars.RefreshingData = False
        End Try

        For Each url In {urls(0), urls(99), urls(100), urls(149), annualized}
            Dim direct = New Net.WebClient().DownloadString(url)
            Assert.NotEqual("NA", direct)
            Assert.Equal(direct, XLLModule1.XLLContainer.WebClientAlternative_string(url))
        Next
    End Sub

    <Fact>
    Public Sub TheExcelHelpersPrintATableWithItsHeadersValuesAndABlankRow()
        RibbonTests.WithAddin(Sub(app, host, addin)
            Dim table = New DataTable()
            table.Columns.Add("Symbol")
            table.Columns.Add("Price", GetType(Double))
            table.Columns.Add("Link")
            table.Rows.Add("AAPL", 150.5, "see" & vbLf & "notes")
            table.Rows.Add("MSFT", DBNull.Value, "https://example.com/msft")

            Dim sheet As Excel.Worksheet = app.ActiveSheet
            sheet.Range("B5").Value2 = "left from an earlier print"
            Dim start As Excel.Range = sheet.Range("B2")
            ExcelHelper.PrintDataTable(table, start)
            Assert.Equal({"Symbol", "Price", "Link"}, {"B2", "C2", "D2"}.Select(Function(a) $"{sheet.Range(a).Value2}").ToArray())
            Assert.Equal({"AAPL", "150.5", "see notes"}, {"B3", "C3", "D3"}.Select(Function(a) $"{sheet.Range(a).Value2}").ToArray())
            Assert.Equal({"MSFT", "", "https://example.com/msft"}, {"B4", "C4", "D4"}.Select(Function(a) $"{sheet.Range(a).Value2}").ToArray())
            Assert.Equal(1, sheet.Range("D4").Hyperlinks.Count)
            Assert.Null(sheet.Range("B5").Value2)
            Assert.Equal(3, table.Rows.Count)
            Assert.ThrowsAny(Of Exception)(Sub() ExcelHelper.PrintDataTable(New DataTable(), start))

            ExcelHelper.PrintDataTableToNewSheet(table, "Quotes")
            ExcelHelper.PrintDataTableToNewSheet(table, "Quotes")
            Dim names = app.ActiveWorkbook.Worksheets.Cast(Of Excel.Worksheet).Select(Function(s) s.Name).ToList()
            Assert.Equal({"Quotes", "Quotes (1)"}, names.Skip(names.Count - 2).ToArray())
            sheet = app.ActiveSheet
            Assert.Equal("Quotes (1)", sheet.Name)
            Assert.Equal("Symbol", CStr(sheet.Range("A1").Value2))
            Assert.Equal("MSFT", CStr(sheet.Range("A3").Value2))
        End Sub)
    End Sub

End Class

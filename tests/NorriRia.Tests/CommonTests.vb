Imports System.IO
Imports System.Text
Imports NorriRia.Common
Imports Xunit

' The jobs of NorriRia.Common that run locally: CSV reading, compression, the options file, the table and
' string helpers, and the consistency checker.
Public Class CommonTests

    ''' <summary>
    ''' Wraps the text's UTF-8 bytes in a StreamReader so that the serializer reads it as it would
    ''' read a file.
    ''' </summary>
    Private Shared Function ReadCsv(serializer As ISerializer, text As String) As DataTable
        Dim reader = New StreamReader(New MemoryStream(Encoding.UTF8.GetBytes(text)))
        Return serializer.Deserialize(reader)
    End Function

    <Fact>
    Public Sub CsvSerializerReadsHeadersQuotedFieldsAndShortRows()
        ' The quoted name carries a comma that must not split the field, and the MSFT row has only
        ' two of the three header fields.
        Dim table = ReadCsv(DefaultSerializers.CsvSerializer, "Symbol,Name,Price" & vbLf & "AAPL,""Apple, Inc."",150.5" & vbLf & "MSFT,Microsoft" & vbLf)

        Assert.Equal({"Symbol", "Name", "Price"}, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal("Apple, Inc.", table.Rows(0)("Name"))
        Assert.Equal("150.5", table.Rows(0)("Price"))
        ' The test expects a short row's missing field to be read as an empty string, while an
        ' empty input gives Nothing and a row longer than the header raises.
        Assert.Equal("", table.Rows(1)("Price"))
        Assert.Null(ReadCsv(DefaultSerializers.CsvSerializer, ""))
        Assert.ThrowsAny(Of Exception)(Function() ReadCsv(DefaultSerializers.CsvSerializer, "A,B" & vbLf & "1,2,3" & vbLf))
    End Sub

    <Fact>
    Public Sub SafeCsvSerializerSkipsBadRowsAndMapsItsMarks()
        ' Here the three-field row under a two-column header is expected to be dropped rather than
        ' raise, so only the it's row is left.
        Dim table = ReadCsv(DefaultSerializers.SafeCsvSerializer, "A,B" & vbLf & "1,2,3" & vbLf & "it's,x#y" & vbLf)

        Assert.Equal(1, table.Rows.Count)
        ' The test expects an apostrophe to be read back as a double quote, and # as a comma in
        ' the next field.
        Assert.Equal("it""s", table.Rows(0)("A"))
        Assert.Equal("x,y", table.Rows(0)("B"))
    End Sub

    <Fact>
    Public Sub CompressionRoundTripsAndKeepsSlashesOutOfUrls()
        ' Three question marks, an address with a slash, then 200 characters cycling through codes
        ' 33 to 122, since Mod binds before + (for example, i = 95 gives 33 + 5 = 38), so '/' and
        ' other URL-sensitive marks recur.
        Dim text = New String("?"c, 3) & "user@example.com/" & String.Join("", Enumerable.Range(0, 200).Select(Function(i) ChrW(33 + i Mod 90)))
        Dim compressed = text.Compress()

        Assert.DoesNotContain("/", compressed)
        Assert.Equal(text, compressed.Decompress())
        ' Zip and Unzip are checked as their own round-trip pair, apart from the string
        ' extensions.
        Assert.Equal(text, Compression.Unzip(Compression.Zip(text)))
    End Sub

    <Fact>
    Public Sub OptionsFileSavesLoadsAndTellsWhatChanged()
        ' A fresh GUID name keeps runs apart, and the Finally block deletes the file even when an
        ' assertion fails.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".json")
        Try
            Dim options = New FileApplicationOptions()
            Dim changed = New List(Of String)
            AddHandler options.OptionsChanged, Sub(name) changed.Add(name)
            options.QuoteMediaUser = "user1"
            options.QuoteMediaDataCenter = 1
            options.ChatGPTModel = "model-x"
            options.Save(path)

            ' One event is expected per property set, named and ordered as set.
            Assert.Equal({"QuoteMediaUser", "QuoteMediaDataCenter", "ChatGPTModel"}, changed.ToArray())

            Dim loaded = New FileApplicationOptions()
            loaded.Load(path)
            Assert.Equal("user1", loaded.QuoteMediaUser)
            Assert.Equal(1, loaded.QuoteMediaDataCenter)
            Assert.Equal("model-x", loaded.ChatGPTModel)

            ' After the file is overwritten with broken JSON, a parameterless Load is expected to
            ' leave QuoteMediaUser as Nothing rather than keep the value loaded before.
            File.WriteAllText(path, "{ not json")
            loaded.Load()
            Assert.Null(loaded.QuoteMediaUser)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DataTableHelpersSortTakeAndRetype()
        Dim table = New DataTable()
        table.Columns.Add("Symbol")
        table.Columns.Add("Price")
        table.Rows.Add("B", "2")
        table.Rows.Add("C", "10")
        table.Rows.Add("A", "3")

        Assert.Equal("C", table.SortDescAndReturnSortedDataTable("Symbol").Rows(0)("Symbol"))
        Assert.Equal("A", table.SortAscAndReturnSortedDataTable("Symbol").Rows(0)("Symbol"))
        Assert.Equal(2, table.TakeFirstRowsAndReturnNewDataTable(2).Rows.Count)
        ' A count of 0 is expected to return every row, not none.
        Assert.Equal(3, table.TakeFirstRowsAndReturnNewDataTable(0).Rows.Count)

        ' As text, Price sorts "3" above "2" and "10"; once it is retyped to Double, 10 is
        ' largest, so C leads the descending sort.
        Dim typed = table.ApplyTypeToColumnAndReturnNewDataTable(Of Double)("Price")
        Assert.Equal(GetType(Double), typed.Columns("Price").DataType)
        Assert.Equal("C", typed.SortDescAndReturnSortedDataTable("Price").Rows(0)("Symbol"))
    End Sub

    <Fact>
    Public Sub StringHelpersWrapParagraphsAndLinks()
        ' Environment.NewLine splits the text into paragraphs, and the URL inside one is wrapped
        ' in an anchor.
        Dim html = ("Read this" & Environment.NewLine & "at https://news.example/a now").ToHtml()

        Assert.Equal("<html><body style='font:12pt Calibri;'><p>Read this</p><p>at <a href='https://news.example/a'>https://news.example/a</a> now</p></body></html>", html)
        ' A link named twice is wrapped once at each place.
        Assert.Equal("<a href='http://x.example/b'>http://x.example/b</a> or <a href='http://x.example/b'>http://x.example/b</a>", "http://x.example/b or http://x.example/b".WrapLinksWithTag())
        Assert.Equal("http://x.example/b", "see http://x.example/b here".ExtractUrl())
        ' With no URL in the text, ExtractUrl is expected to give an empty string.
        Assert.Equal("", "no link".ExtractUrl())
    End Sub

    ''' <summary>
    ''' A check that reports a fixed list of errors and is OK only when that list is empty.
    ''' </summary>
    Private Class FixedCheck
        Implements IConsistencyCheck
        Private ReadOnly _errors As ConsistencyException()
        Sub New(ParamArray errors As ConsistencyException())
            _errors = errors
        End Sub
        Public Function IsOk() As Boolean Implements IConsistencyCheck.IsOk
            Return _errors.Length = 0
        End Function
        Public Function GetErrors() As ConsistencyException() Implements IConsistencyCheck.GetErrors
            Return _errors
        End Function
    End Class

    <Fact>
    Public Sub ConsistencyCheckerGathersTheErrorsOfNestedChecks()
        Dim inner = New ConsistencyChecker()
        inner.AddCheck(New FixedCheck(New ConsistencyException("bad price", "Portfolio")))
        Dim outer = New ConsistencyChecker()
        outer.AddCheck(New FixedCheck())
        Assert.True(outer.IsOk())

        ' The inner checker is added as a check of the outer one, so its errors surface there, and
        ' the empty FixedCheck contributes none, hence Single.
        outer.AddCheck(inner)
        Assert.False(outer.IsOk())
        Assert.Equal("bad price", outer.GetErrors().Single().Message)

        ' Clear drops all checks, so the checker with nothing left to test reports OK.
        outer.Clear()
        Assert.True(outer.IsOk())
    End Sub

End Class

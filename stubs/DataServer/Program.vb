' Stand-in for the vendors' web services that NorriRia calls: the add-in's own backend (and the
' config file whose text is the backend's base address), QuoteMedia (data/ XML methods, auth/, the
' stream), Barchart (ondemand; ddfplus getdataserver, queryeod, quotes), Intrinio and the AI chat
' endpoint (and StockTwits' message post). One HttpListener on 127.0.0.1, port from the first argument: `mono DataServer.exe 8765`.
' Each answer is computed from the request by the rules in Market.vb, never read from answer files; only the help
' hub's common questions are data, faqs.csv beside this program.
' Sign-in accepts any user; every licence and subscription check answers "not licensed".
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading

''' <summary>One request as the handlers see it.</summary>
Public Class Req
    Public Method As String
    ''' <summary>The unescaped path without the query, e.g. /api/Historical/AAPL/2024-01-02/Close/No.</summary>
    Public Path As String
    Public Query As Specialized.NameValueCollection
    Public Body As String
    Public Authorization As String
    ''' <summary>This server's own address, e.g. http://127.0.0.1:8765/.</summary>
    Public Root As String

    Public Function Q(name As String) As String
        Return If(Query(name), "")
    End Function
End Class

Public Class Reply
    Public Status As Integer
    Public ContentType As String
    Public Data As Byte()
    Public Challenge As String

    Public Sub New(text As String, Optional type As String = "text/plain", Optional status As Integer = 200)
        Data = Encoding.UTF8.GetBytes(If(text, ""))
        ContentType = type
        Me.Status = status
    End Sub

    Public Sub New(bytes As Byte(), type As String)
        Data = bytes
        ContentType = type
        Status = 200
    End Sub
End Class

Public Module Program
    Private ReadOnly Routes As New List(Of Tuple(Of Regex, Func(Of Req, Reply)))

    Private Sub Route(pattern As String, handler As Func(Of Req, Reply))
        Routes.Add(Tuple.Create(New Regex(pattern, RegexOptions.IgnoreCase), handler))
    End Sub

    Public Sub Main(args As String())
        Dim port = If(args.Length > 0, Integer.Parse(args(0)), 8765)
        ' The config file: its whole text becomes publicvars.mainurlforapisetting.
        Route("donotdelete\.txt$", Function(r) New Reply(r.Root & "api/"))
        Route("^/data/(\w+)\.xml$", AddressOf QuoteMedia.Data)
        Route("^/auth/p/authenticate/v0/?$", AddressOf QuoteMedia.SignIn)
        Route("^/auth/v0/session/", AddressOf QuoteMedia.Session)
        Route("(/cache/stream/v1|/stream)$", AddressOf Feeds.Ticks)
        Route("^/data_point$", AddressOf Feeds.IntrinioDataPoint)
        Route("^/historical_data$", AddressOf Feeds.IntrinioHistory)
        Route("getdataserver\.htx$", AddressOf Feeds.DdfServer)
        Route("queryeod\.ashx$", AddressOf Feeds.DdfHistory)
        Route("/stream/quotes\.jsx$", AddressOf Feeds.DdfQuotes)
        Route("getEquityOptions(History|Expirations)\.json$", AddressOf Feeds.OnDemand)
        Route("chat/completions$", AddressOf Feeds.Chat)
        Route("ChatgptModel\.txt$", Function(r) New Reply(String.Join(Environment.NewLine, Feeds.ChatModels)))
        Route("_screener_data\.csv$", AddressOf Backend.ScreenerData)
        Route("/(faqs|server_status)\.csv$", AddressOf Backend.HelpFile)
        Route("plot\.png$", Function(r) New Reply(ChartPng("SPY", Closes("SPY", TradingDays(MarketDay().AddMonths(-6), MarketDay()))), "image/png"))
        Route("messages/create\.json$", AddressOf Feeds.StockTwitsPost)
        ' Last: StockTwits' path above also starts with /api/.
        Route("^/api/", AddressOf Backend.Handle)

        Dim listener As New HttpListener()
        listener.Prefixes.Add($"http://127.0.0.1:{port}/")
        listener.Start()
        Console.WriteLine($"DataServer listening on http://127.0.0.1:{port}/")
        While True
            Dim ctx = listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub(state) Serve(ctx))
        End While
    End Sub

    Private Sub Serve(ctx As HttpListenerContext)
        Dim reply As Reply
        Try
            Dim raw = ctx.Request.RawUrl, q = raw.IndexOf("?"c)
            Dim r As New Req With {
                .Method = ctx.Request.HttpMethod,
                .Path = Uri.UnescapeDataString(If(q >= 0, raw.Substring(0, q), raw)),
                .Query = Web.HttpUtility.ParseQueryString(If(q >= 0, raw.Substring(q + 1), "")),
                .Authorization = ctx.Request.Headers("Authorization"),
                .Root = $"http://{ctx.Request.Url.Authority}/"}
            Using sr As New IO.StreamReader(ctx.Request.InputStream)
                r.Body = sr.ReadToEnd()
            End Using
            Dim found = Routes.FirstOrDefault(Function(x) x.Item1.IsMatch(r.Path))
            reply = If(found Is Nothing, New Reply("not found", status:=404), found.Item2(r))
        Catch ex As Exception
            Console.Error.WriteLine(ctx.Request.RawUrl & ": " & ex.ToString())
            reply = New Reply(ex.Message, status:=500)
        End Try
        Try
            ctx.Response.StatusCode = reply.Status
            ctx.Response.ContentType = reply.ContentType
            If reply.Challenge IsNot Nothing Then ctx.Response.AddHeader("WWW-Authenticate", reply.Challenge)
            ctx.Response.ContentLength64 = reply.Data.Length
            ctx.Response.OutputStream.Write(reply.Data, 0, reply.Data.Length)
            ctx.Response.Close()
        Catch
        End Try
    End Sub
End Module

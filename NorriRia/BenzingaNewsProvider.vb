Imports System.Globalization
Imports Newtonsoft.Json
Imports NorriRia.Common

''' <summary>
''' Benzinga news read through the add-in's backend at host (which ends with '/'). Every call
''' posts the user's Benzinga credentials as JSON, {"UserName": ..., "Password": ...}, to
''' {host}{path}?u={encUser}:
''' benzinga_auth answers true or false;
''' get_benzinga_news/{symbols|none}/{page}/{pageSize}/{from|none}/{to|none} answers a JSON array
''' of NewsModel (symbols comma-separated, dates yyyy-MM-dd, page counted from 0);
''' get_benzinga_news_article/{id} answers one NewsModel.
''' </summary>
Public Class BenzingaNewsProvider
    Implements INewsProvider

    Private ReadOnly _userName As String
    Private ReadOnly _password As String
    Private ReadOnly _host As String
    Private ReadOnly _encUser As String
    Private ReadOnly _cache As ExtendedMemoryCache

    ''' <summary>
    ''' With a cache, a news page read once is served from it until the entry expires.
    ''' </summary>
    Public Sub New(userName As String, password As String, host As String, encUser As String, Optional cache As ExtendedMemoryCache = Nothing)
        _userName = userName
        _password = password
        _host = host
        _encUser = encUser
        _cache = cache
    End Sub

    ''' <summary>
    ''' Failures (network, refused credentials, a reply that is not the JSON list) reach the
    ''' caller as exceptions.
    ''' </summary>
    Public Function GetNews(Optional symbols As String() = Nothing, Optional ByVal page As Integer = 0, Optional ByVal pageSize As Integer = 15, Optional ByVal startDate As DateTime? = Nothing, Optional ByVal endDate As DateTime? = Nothing) As NewsModel() Implements INewsProvider.GetNews
        Dim symbolList = String.Join(",", If(symbols, {}).Select(Function(s) Uri.EscapeDataString(s.Trim().ToUpper())).Where(Function(s) s <> ""))
        Dim url = GetUrl($"get_benzinga_news/{If(symbolList = "", "none", symbolList)}/{page}/{pageSize}/{FormatDate(startDate)}/{FormatDate(endDate)}")

        Dim data As String = _cache?.GetCacheValue(XLLModule1.XLLContainer.ShortURL(url))
        If data Is Nothing Then
            data = Post(url, _userName, _password)
            _cache?.Add(url, data, True)
        End If
        Return JsonConvert.DeserializeObject(Of NewsModel())(data)
    End Function

    Public Function GetNewsArticle(id As Long) As NewsModel Implements INewsProvider.GetNewsArticle
        Return JsonConvert.DeserializeObject(Of NewsModel)(Post(GetUrl($"get_benzinga_news_article/{id}"), _userName, _password))
    End Function

    Public Function TestConnection() As Boolean Implements INewsProvider.TestConnection
        Return TestConnection(_userName, _password)
    End Function

    ''' <summary>
    ''' Blank credentials are refused without a request, and any failure reads as False.
    ''' </summary>
    Public Function TestConnection(userName As String, password As String) As Boolean Implements INewsProvider.TestConnection
        If String.IsNullOrWhiteSpace(userName) OrElse String.IsNullOrEmpty(password) Then Return False
        Try
            Return Boolean.Parse(Post(GetUrl("benzinga_auth"), userName, password).Trim())
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            Return False
        End Try
    End Function

    Private Function GetUrl(path As String) As String
        Return $"{_host}{path}?u={_encUser}"
    End Function

    Private Shared Function FormatDate(value As DateTime?) As String
        Return If(value.HasValue, value.Value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture), "none")
    End Function

    Private Shared Function Post(url As String, userName As String, password As String) As String
        Return WebRequestHelper.PostAndGetValue(Of String)(url, New With {.UserName = userName, .Password = password})
    End Function

End Class

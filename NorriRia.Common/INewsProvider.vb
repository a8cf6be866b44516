''' <summary>
''' News source that fetches one article by id or a page of articles filtered by symbols and date
''' range. It also tests connectivity with stored or given credentials.
''' </summary>
Public Interface INewsProvider
	Function GetNewsArticle(id As Long) As NewsModel
	Function GetNews(Optional symbols As String() = Nothing, Optional ByVal page As Integer = 0, Optional ByVal pageSize As Integer = 15, Optional ByVal startDate As DateTime? = Nothing, Optional ByVal endDate As DateTime? = Nothing) As NewsModel()

	Function TestConnection() As Boolean

	Function TestConnection(userName As String, password As String) As Boolean
End Interface

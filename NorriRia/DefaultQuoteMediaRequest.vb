' Fetches one QuoteMedia XML method over HTTPS and flattens the reply into a DataTable. Arguments
' gathered through WithArgument pick the method and also form the query string. GetData looks up
' the matching DataSellerFunction, builds the URL with GetRequestUrl and downloads it with
' GetString. It then raises any fault reported in the XML, and ParseResponse turns the configured
' node paths into rows. When the reply carries a nextpage attribute, GetData builds a copy of
' itself with the page argument advanced and merges that copy's rows, so each remaining page is
' fetched recursively before the progress reporter is marked done.
Imports System.Net
Imports System.Threading
Imports System.Xml
Imports NorriRia.Common

Public Class DefaultQuoteMediaRequest
    Implements IDataSellerRequest

    Private ReadOnly _dataSeller As DataSeller
    Private ReadOnly _authenticationProvider As IAuthenticationProvider
    Private ReadOnly _applicationOptions As IApplicationOptions
    Private ReadOnly _progressReporter As IProgressReporter
    Private ReadOnly _cancellationToken As CancellationToken
    ''' <summary>
    ''' Keys ignore case, so "Page" and "page" are one argument; Add throws ArgumentException when
    ''' the same name is supplied twice.
    ''' </summary>
    Private _arguments As New Dictionary(Of String, String)(StringComparer.InvariantCultureIgnoreCase)

    Public Sub New(ByRef dataSeller As DataSeller, ByRef authenticationProvider As IAuthenticationProvider, ByRef applicationOptions As IApplicationOptions, ByRef progressReporter As IProgressReporter, ByRef cancellationToken As CancellationToken)
        _dataSeller = dataSeller
        _authenticationProvider = authenticationProvider
        _applicationOptions = applicationOptions
        _progressReporter = progressReporter
        _cancellationToken = cancellationToken
    End Sub


    Public Sub WithArgument(argumentName As String, value As String) Implements IDataSellerRequest.WithArgument
        _arguments.Add(argumentName, value)
    End Sub

    ''' <summary>
    ''' Downloads the whole body at myurl as one string; a WebException from WebClient for transport
    ''' or HTTP status failures propagates to GetData's caller.
    ''' </summary>
    Function GetString(myurl As String) As String
        Dim Response As String

        ' This assignment is process-wide, so it sets the protocol for every other
        ' ServicePointManager connection in the process as well.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        Using wc As New WebClient()
            Using currentStream As IO.Stream = wc.OpenRead(myurl)
                Using sr As New IO.StreamReader(currentStream)
                    Response = sr.ReadToEnd
                End Using
            End Using
        End Using

        Return Response
    End Function

    Public Function GetData() As DataTable Implements IDataSellerRequest.GetData

        ' Cancellation is checked before and after the download and yields an empty table instead
        ' of an exception.
        If _cancellationToken.IsCancellationRequested Then
            Return New DataTable
        End If

        ' A missing "method" argument throws KeyNotFoundException; the factory sets it before
        ' handing the request out. It also stays in _arguments, so GetRequestUrl repeats it in the
        ' query string.
        Dim method As String = _arguments("method")

        ' The name match ignores case, and First throws InvalidOperationException when the seller
        ' lists no such function. The function's own spelling, not the argument's, goes into the
        ' URL.
        Dim currentFunction = _dataSeller.Functions.Where(Function(x) x.Name.ToUpper = method.ToUpper()).First()
        Dim requestUrl As String = GetRequestUrl(currentFunction.Name)

        _progressReporter.Init($"Processing {currentFunction.Name} request")
        _progressReporter.SetProgress(0)

        Dim responseString As String = GetString(requestUrl)

        If _cancellationToken.IsCancellationRequested Then
            Return New DataTable
        End If

        _progressReporter.SetProgress(0)

        Dim response As New XmlDocument()
        response.LoadXml(responseString)

        ' A reply of the form results/error/faultstring becomes a WebRequestException carrying
        ' status 500 and the first fault's text, before any parsing is attempted.
        Dim errorNodes = response.SelectNodes("/results/error/faultstring")
        If errorNodes IsNot Nothing AndAlso errorNodes.Count > 0 Then
            Throw New WebRequestException(HttpStatusCode.InternalServerError, errorNodes(0).FirstChild.Value)
        End If

        Dim data As DataTable = ParseResponse(response, currentFunction)

        Dim resultsNode As XmlNode = response.SelectSingleNode("/results")

        ' The nextpage attribute only signals that more exists; the page number itself comes from
        ' the page argument or, if none was given, from the reply's pagenumber.
        If resultsNode IsNot Nothing AndAlso resultsNode.Attributes("nextpage") IsNot Nothing Then
            ' The follow-up is a bare DefaultQuoteMediaRequest sharing the reporter and token, so
            ' it is not wrapped by any validation or license decorator.
            Dim nextRequest = New DefaultQuoteMediaRequest(_dataSeller, _authenticationProvider, _applicationOptions, _progressReporter, _cancellationToken)
            Dim nextPage As Integer

            If _arguments.ContainsKey("page") Then
                ' Example: page=2 was sent, so the next request asks for page 3.
                nextPage = Integer.Parse(_arguments("page")) + 1
            Else
                ' Example: no page was sent and the reply says pagenumber="1", so the next request
                ' asks for page 2.
                nextPage = CInt(CDbl(resultsNode.Attributes("pagenumber").Value) + 1)
            End If

            ' Copies every argument and replaces only the page value, which keeps the method and
            ' filters identical across pages.
            For Each kv In _arguments
                If kv.Key.Equals("page", StringComparison.InvariantCultureIgnoreCase) Then
                    nextRequest.WithArgument("page", nextPage.ToString())
                Else
                    nextRequest.WithArgument(kv.Key, kv.Value)
                End If
            Next

            ' If no page was sent, the copy loop added none, so it is appended here.
            If Not _arguments.ContainsKey("page") Then
                nextRequest.WithArgument("page", nextPage.ToString())
            End If

            ' Recursion continues until a reply lacks nextpage; Merge appends the later page's
            ' rows and adds any columns that page introduced.
            Dim nextData As DataTable = nextRequest.GetData()
            data.Merge(nextData)
        End If

        ' Done runs once per page, innermost page first, because each recursive call finishes
        ' before its caller does.
        _progressReporter.Done()

        Return data
    End Function

    ''' <summary>
    ''' Builds QuoteMediaApiUrl + method + ".xml?webmasterId=..&amp;sid=.." followed by
    ''' "&amp;key=value" for each argument in dictionary order. For example, method=getHistory and
    ''' symbol=X give
    ''' "...getHistory.xml?webmasterId=W&amp;sid=S&amp;method=getHistory&amp;symbol=X".
    ''' </summary>
    Private Function GetRequestUrl(method As String) As String
        Dim argumentsInQueryStringFormat As String = String.Empty
        For Each kv In _arguments
            argumentsInQueryStringFormat += $"&{kv.Key}={kv.Value}"
        Next

        ' The session id is fetched again for every page request, and the log masks it as *** or
        ' empty.
        Dim sid As String = _authenticationProvider.GetSid()
        Logging.LogMessageToFile($"DefaultQuoteMediaRequest: Using SID '{If(String.IsNullOrEmpty(sid), String.Empty, "***")}' from provider with hash code '{_authenticationProvider.GetHashCode()}'")

        Return $"{_applicationOptions.QuoteMediaApiUrl}{method}.xml?webmasterId={_applicationOptions.QuoteMediaWebMasterId}&sid={sid}{argumentsInQueryStringFormat}"
    End Function

    ''' <summary>
    ''' Each match of the first XPath in func.RelevantNodes becomes a new row, and the n-th match of
    ''' each later XPath writes into existing row n. A later path with more matches than the first
    ''' would index past the last row and throw. Columns are created on first use and typed from the
    ''' first converted value seen for them.
    ''' </summary>
    Private Function ParseResponse(ByRef xmlResponse As XmlDocument, ByRef func As DataSellerFunction) As DataTable
        Dim data As New DataTable

        Dim nodeNames As String() = func.RelevantNodes

        For i = 0 To nodeNames.Length - 1
            Dim nodeName As String = nodeNames(i)
            Dim index As Integer = 0

            For Each node As XmlNode In xmlResponse.SelectNodes(nodeName)

                Dim newRow As DataRow
                ' Example: with 3 matches for the first path and 2 for the second, the second path
                ' fills rows 0 and 1, and row 2 keeps only the first path's fields.
                If nodeName = func.RelevantNodes(0) Then
                    newRow = data.NewRow()
                Else
                    newRow = data.Rows(index)
                End If

                For Each currentAttributeName As String In func.RelevantAttributes
                    'Search within node as well as parent node
                    Dim currentAttribute As XmlAttribute = node.Attributes(currentAttributeName)
                    ' An attribute missing on the node is taken from its parent, so a parent
                    ' attribute repeats on every child row.
                    If currentAttribute Is Nothing Then
                        currentAttribute = node.ParentNode.Attributes(currentAttributeName)
                    End If

                    If currentAttribute IsNot Nothing Then
                        Dim currentAttributeFieldName As String = currentAttribute.Name
                        Dim currentAttributeFieldValue As Object = GeneralFunctions.ConvertToAppropriateType(currentAttribute.Value)

                        If Not data.Columns.Contains(currentAttributeFieldName) Then
                            data.Columns.Add(currentAttributeFieldName, currentAttributeFieldValue.GetType())
                        End If

                        newRow(currentAttributeFieldName) = currentAttributeFieldValue
                    End If
                Next

                For Each childNode As XmlNode In node.ChildNodes
                    Dim currentValueNode As XmlNode = childNode
                    ' Descends through first children until it reaches a node that holds a value,
                    ' so <a><b>5</b></a> under the row node puts 5 in column a.
                    While currentValueNode.Value Is Nothing AndAlso currentValueNode.HasChildNodes
                        currentValueNode = currentValueNode.FirstChild
                    End While

                    Dim currentValueFieldName As String
                    ' A bare text child has no useful name, so its value is filed under the row
                    ' node's own name.
                    If childNode.Name = "#text" Then
                        currentValueFieldName = node.Name
                    Else
                        currentValueFieldName = childNode.Name
                    End If

                    Dim currentValueFieldValue As Object = GeneralFunctions.ConvertToAppropriateType(currentValueNode.Value)

                    If Not data.Columns.Contains(currentValueFieldName) Then
                        data.Columns.Add(currentValueFieldName, currentValueFieldValue.GetType())
                    End If

                    newRow(currentValueFieldName) = currentValueFieldValue
                Next

                index = index + 1

                ' Only first-path rows are added here; rows touched by later paths are already in
                ' the table and were changed in place.
                If nodeName = func.RelevantNodes(0) Then
                    data.Rows.Add(newRow)
                End If
            Next
        Next

        Return data
    End Function
End Class

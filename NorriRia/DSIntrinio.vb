' Fetches market data over HTTP using network credentials from user settings, and feeds it into
' the cache of the DataSeller base. RunGroupCall drains APICallWaitList, a map from metric to
' symbol list. It splits each metric's symbols into batches of MaxSymbolsPerCall, requests each
' batch as one comma-joined identifier list and hands every returned identifier, item and value to
' AddToCache. GetList serves the named list functions as a DataTable and follows paging by calling
' itself with the next page number. Authenticate tests credentials against AuthUrl, and a group
' call that fails with a 403 also calls it.
Imports NorriRia.Tools
Imports System.Net
Imports System.IO
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json.Linq

Public Class DSIntrinio
	Inherits DataSeller

	Public Overrides Property Code As Integer = 3
	Public Overrides Property Name As String = "Intrinio"
	Public Overrides Property Prefix As String = "Intrinio"
	''' <summary>
	''' The setting NorriRia.IntrinioUrl overrides the base address, which must end with a slash
	''' because request paths are appended to it directly.
	''' </summary>
	Public Overrides Property ApiUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.IntrinioUrl"), "https://api.intrinio.com/")
	''' <summary>
	''' Same base plus a fixed one-symbol data-point query; only Authenticate uses it, to test
	''' credentials.
	''' </summary>
	Public Overrides Property AuthUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.IntrinioUrl"), "https://api.intrinio.com/") & "data_point?identifier=MSFT&item=last_price"
	''' <summary>
	''' Batch size for RunGroupCall, e.g. 320 symbols for one metric become requests of 150, 150 and
	''' 20.
	''' </summary>
	Public Overrides Property MaxSymbolsPerCall As Integer = 150

	''' <summary>
	''' The functions GetList accepts by name, matched case-insensitively; HELP lists their names.
	''' </summary>
	Public Overrides Property Functions As DataSellerFunction() = {
		New DataSellerFunction("historical_data", {"data"}, {"date", "value"})
	}

	Public Overrides ReadOnly Property IsActive() As Boolean
		Get
			Return Not String.IsNullOrWhiteSpace(My.Settings.intrinio_password) AndAlso Not String.IsNullOrWhiteSpace(My.Settings.intrinio_username)
		End Get
	End Property

	''' <summary>
	''' Returns False when the wait list is Nothing, when a response is not OK or on any exception.
	''' The Finally block resets the wait list in every case, so a failed run also drops its pending
	''' symbols.
	''' </summary>
	Public Overrides Function RunGroupCall() As Boolean
		Try
			If APICallWaitList Is Nothing Then Return False
			' An empty wait list counts as success with no request made.
			If APICallWaitList.Count < 1 Then Return True

			Debug.WriteLine("Doing Intrinio group call for " & APICallWaitList.Count & " symbols")

			'first break the APICallWaitList into group tickets
			For Each Metric In APICallWaitList.Keys

				Dim apiCallTickLists As List(Of List(Of String))
				apiCallTickLists = New List(Of List(Of String))

				If APICallWaitList.Item(Metric).Count <= MaxSymbolsPerCall Then
					'less than max Symbols, perfect, 1 url call
					apiCallTickLists.Add(APICallWaitList.Item(Metric).ToList)
				Else
					'loop thru the entire array for the given metric and break it into groups of MaxSymbolsPerCall
					For index = 0 To APICallWaitList.Item(Metric).Count - 1 Step MaxSymbolsPerCall
						' For 151 symbols, index 0 takes Min(Min(150, 150), 151) = 150 and index
						' 150 takes Min(150, 1) = 1, so the last slice never runs past the list.
						apiCallTickLists.Add(APICallWaitList.Item(Metric).GetRange(index,
																  Math.Min(Math.Min(MaxSymbolsPerCall,
																  APICallWaitList.Item(Metric).Count - 1),
																	APICallWaitList.Item(Metric).Count - index)))
					Next
				End If

				'okay, we should have N little lists for a Metric, but might be multiple metrics
				'Now, lets call away and push the values to the cache
				Dim url As String


				For Each apiCallTickList In apiCallTickLists
					' TLS 1.2 is set process-wide before each request.
					ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

					' Symbols go comma-joined in a single identifier parameter and the metric is
					' lower-cased, e.g. identifier=AAPL,MSFT&item=last_price.
					url = String.Format("{0}data_point?identifier={1}&item={2}", ApiUrl, String.Join(",", apiCallTickList), Metric.ToLower)

					Dim request = DirectCast(WebRequest.Create(url), HttpWebRequest)
					request.Method = "GET"
					request.ContentType = "application/json"
					request.Timeout = 120000
					request.Credentials = GetApiCredentials()

					' Get response  
					Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
					' A non-OK status ends the whole run, skipping any remaining batches and
					' metrics. Most error statuses instead make GetResponse throw, and the Catch
					' block handles them.
					If response.StatusCode = HttpStatusCode.OK Then

						' Get the response stream  
						Dim responsetext As String

						Using reader = New StreamReader(response.GetResponseStream())
							' Read the whole contents and return as a string  
							responsetext = reader.ReadToEnd()
						End Using

						' A one-symbol request returns a bare object rather than a data array, so
						' it is read as a Datum instead of a DataPoint.
						If apiCallTickList.Count = 1 Then
							Dim intrinioSingleResponse = JsonConvert.DeserializeObject(Of Datum)(responsetext)
							AddToCache(intrinioSingleResponse.identifier, intrinioSingleResponse.item, intrinioSingleResponse.value)
						Else
							Dim intrinioResponse = JsonConvert.DeserializeObject(Of DataPoint)(responsetext)
							' An empty or data-less reply adds nothing to the cache and is still
							' treated as success.
							If intrinioResponse IsNot Nothing AndAlso intrinioResponse.data IsNot Nothing Then
								For Each dataObject In intrinioResponse.data
									AddToCache(dataObject.identifier, dataObject.item, dataObject.value)
								Next
							End If
						End If
					Else
						Logging.LogMessageToFile("Unable to authenticate to Intrinio (" & CInt(response.StatusCode) & ": " & response.StatusDescription & ")")
						Return False
					End If
				Next
			Next

			'lastly, return
			Return True

		Catch ex As Exception

			' HttpWebRequest raises error statuses as a WebException whose message contains the
			' code. A 403 therefore triggers a credential check; its result is only logged, not
			' used here.
			If ex.Message.Contains("403") Then
				Authenticate()
			End If

			LogMessageToFile(ex)

			Return False
		Finally
			APICallWaitListReset()
		End Try
	End Function

	''' <summary>
	''' Args are name/value pairs sent as query parameters. Returns Nothing on a non-OK status, an
	''' unknown method, a declined paging prompt or any exception.
	''' </summary>
	Public Overrides Function GetList(Method As String, ParamArray Args() As String) As DataTable
		Try
			If Method.ToUpper = "HELP" Then

				Dim outputTable As New DataTable
				outputTable.Columns.Add("Method", GetType(String))

				For Each MethodObject In Functions.OrderBy(Function(x) x.Name).ToList
					Dim row As DataRow = outputTable.NewRow()
					row("Method") = MethodObject.Name
					outputTable.Rows.Add(row)
				Next

				Return outputTable
			End If

			Dim sArgs = ""
			' Pairs are read two at a time and a trailing unpaired arg is ignored, e.g.
			' {"identifier","AAPL","item","close_price"} gives &identifier=AAPL&item=close_price.
			For i = 0 To Args.Count() - 2 Step 2
				sArgs += String.Format("&{0}={1}", Args(i), Args(i + 1))
			Next

			' First throws when no function matches, which the Catch block turns into Nothing.
			Dim datasellerFunction = Functions.Where(Function(x) x.Name.ToUpper = Method.ToUpper).First

			' The pair loop always starts with &, so the URL reads like
			' historical_data?&identifier=AAPL.
			Dim sMethod = $"{ApiUrl}{datasellerFunction.Name}?{sArgs}"

			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

			Dim request = DirectCast(WebRequest.Create(sMethod), HttpWebRequest)
			request.Method = "GET"
			request.ContentType = "application/json"
			request.Timeout = 120000
			request.Credentials = GetApiCredentials()

			Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
			If response.StatusCode = HttpStatusCode.OK Then

				Dim responsetext As String
				Using reader = New StreamReader(response.GetResponseStream())
					responsetext = reader.ReadToEnd()
				End Using

				Dim datalist = JsonConvert.DeserializeObject(Of JsonList)(responsetext)
				Dim outputtable As New DataTable
				' Only the first page prompts. Recursive calls always have current_page above 1,
				' so one answer covers the whole series. If the page fields are missing, the
				' comparison yields Nothing, which If treats as False.
				If datalist.total_pages > 1 AndAlso datalist.current_page = 1 Then
					Dim nTotal = MsgBox("This will require " & datalist.total_pages & " calls to the API. Are you sure?", vbYesNo, "NorriRia - Intrinio")
					If nTotal = vbNo Then
						Return Nothing
					End If
				End If

				' Each JSON object becomes one row. A column is created when its key first
				' appears, typed from ConvertToAppropriateType of that first value.
				For Each Item In datalist.data
					Dim row As DataRow = outputtable.NewRow()
					For Each data As JProperty In Item.Children(Of JProperty)()
						Dim key As String = data.Name
						Dim value As Object = GeneralFunctions.ConvertToAppropriateType(data.Value)
						If Not outputtable.Columns.Contains(key) Then
							outputtable.Columns.Add(key, value.GetType)
						End If
						row(key) = value
					Next
					outputtable.Rows.Add(row)
				Next

				' Later pages are fetched recursively and merged in, so one call returns every
				' page.
				If datalist.total_pages > datalist.current_page Then
					Dim newargs As List(Of String) = Args.ToList()
					' If page_number was passed, its value is the next element; otherwise the pair
					' is appended, e.g. current_page 1 adds page_number=2.
					If newargs.Contains("page_number") Then
						newargs(newargs.IndexOf("page_number") + 1) += 1
					Else
						newargs.Add("page_number")
						newargs.Add(datalist.current_page + 1)
					End If
					outputtable.Merge(GetList(Method, newargs.ToArray()))
				End If

				Return outputtable
			Else
				Logging.LogMessageToFile("Unable to authenticate to Intrinio (" & CInt(response.StatusCode) & ": " & response.StatusDescription & ")")
				Return Nothing
			End If
		Catch ex As Exception
			Logging.LogMessageToFile(ex)
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' Explicit arguments override the stored settings. If only replaces Nothing, so an empty
	''' string is sent as given. Returns True only on an OK response, and failures are logged.
	''' </summary>
	Public Function Authenticate(Optional user As String = Nothing, Optional pass As String = Nothing) As Boolean
		Try

			user = If(user, My.Settings.intrinio_username)
			pass = If(pass, My.Settings.intrinio_password)

			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
			Dim request = DirectCast(WebRequest.Create(AuthUrl), HttpWebRequest)
			request.Method = "GET"
			request.Timeout = 120000
			request.Credentials = New NetworkCredential(user, pass)

			' Get response  
			Dim response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
			If response.StatusCode = HttpStatusCode.OK Then
				response.Close()
				Return True
			Else
				Logging.LogMessageToFile("Unable to authenticate to Intrinio (" & CInt(response.StatusCode) & ": " & response.StatusDescription & ")")
				response.Close()
				Return False
			End If
		Catch ex As Exception
			Logging.LogMessageToFile(ex)
			Return False
		End Try
	End Function

	''' <summary>
	''' Built fresh from settings on each call, so changed settings apply to the next request.
	''' </summary>
	Public Function GetApiCredentials() As NetworkCredential
		Return New NetworkCredential(My.Settings.intrinio_username, My.Settings.intrinio_password)
	End Function

#Region "Models"


	''' <summary>
	''' Multi-symbol data-point reply; only data is read.
	''' </summary>
	Public Class DataPoint
		Public Property data As List(Of Datum)
		Public Property result_count As Integer
		Public Property api_call_credits As Integer
	End Class


	''' <summary>
	''' One identifier/item/value triple. Value stays untyped and is passed to AddToCache as-is.
	''' </summary>
	Public Class Datum
		Public Property identifier As String
		Public Property item As String
		Public Property value As Object
	End Class


	''' <summary>
	''' Paged list reply. Rows are kept as raw tokens so that GetList can build columns from
	''' whatever keys appear.
	''' </summary>
	Public Class JsonList
		Public Property data As List(Of JToken)
		Public Property current_page As Integer?
		Public Property total_pages As Integer?
	End Class

#End Region

End Class

' Excel worksheet functions that return single fields of option quotes, plus one function that
' lists option expiration dates. Each quote function takes the same path: a license check, then a
' StockLocation check on the symbol as mapped by genericitems.underlyingsymbol, then a fresh read
' of barchartoptionsdata.bin from the temp folder into the shared publicvars.barchartoptiondict, a
' lookup of that symbol's JSON text, and a read of one named property. The dictionary is reloaded
' from disk on every call, so a cell shows whatever the file held when it was calculated.
' Barchart_Option_Expirations instead calls the Barchart OnDemand web service and writes its
' results into the sheet below the active cell.
Imports Microsoft.Office.Interop
Imports AddinExpress.XL
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Management
Imports System.Net.NetworkInformation
Imports NorriRia.Common
Imports System.Data.OleDb
Imports EO.WebBrowser.DOM
Imports NorriRia.My.Resources
Imports RestSharp
Imports System.Timers
Imports System.Reflection

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer
#Region "Barchart"
        ''' <summary>
        ''' Returns the expirationType text for one option symbol. Unlike the other fields here, it
        ''' is not passed through FormatResult. The result is always a string: msg when unlicensed,
        ''' the not-in-list message, the field text, or NA.
        ''' </summary>
        Public Shared Function Barchart_Option_ExpirationType(symbol As String)

            ' The license gate comes first, so no stock list lookup or file read happens when the
            ' check fails.
            If Licensing.IsLicenseValid = False Then Return msg

            ' StockLocation is given the mapped symbol, but the dictionary lookup below uses the
            ' symbol exactly as entered. An option is therefore served only when its mapped symbol
            ' is in a loaded list and its full symbol is a key in the file.
            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            ' Only a result of 0 stops the call here; any other value lets it continue.
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                ' Each call replaces the shared field with a new copy read from disk, overwriting
                ' what an earlier call or another function stored there.
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                ' The key is the full symbol as typed in the worksheet, not the mapped one.
                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                ' If the stored text is missing or is not a JSON object, Parse throws and the
                ' catch below turns that into NA.
                Dim jsonO As JObject = JObject.Parse(resultjson)

                ' SelectToken returns Nothing for an absent property, so ToString throws and the
                ' cell shows NA rather than staying empty.
                Return jsonO.SelectToken("expirationType").ToString()

            Catch ex As Exception
                ' Every failure gives the same NA: an unreadable file, an unknown key, bad JSON or
                ' a missing property. The cell cannot tell which step failed.
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Same lookup path as the expirationType function, reading volatility, but the text goes
        ''' through FormatResult before it is returned.
        ''' </summary>
        Public Shared Function Barchart_Option_Volatility(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                ' A JSON null, as in {"volatility":null}, is different from an absent key.
                ' SelectToken returns a null JValue, whose ToString gives an empty string, so
                ' FormatResult receives "" instead of the catch giving NA.
                Dim VO = jsonO.SelectToken("volatility").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads the delta property of the cached option record.
        ''' </summary>
        Public Shared Function Barchart_Option_Delta(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                ' Worked case: a stored record {"delta":0.52} gives a float JValue, ToString turns
                ' it into the text 0.52, and that text is handed to FormatResult.
                Dim VO = jsonO.SelectToken("delta").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads gamma from the record keyed by the full option symbol. The underlying's list must
        ''' still be loaded, or the not-in-list message is returned first.
        ''' </summary>
        Public Shared Function Barchart_Option_Gamma(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("gamma").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads theta. The file is read again even when a neighbouring cell has just loaded it.
        ''' </summary>
        Public Shared Function Barchart_Option_Theta(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("theta").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads vega through the same check, load, parse and select sequence.
        ''' </summary>
        Public Shared Function Barchart_Option_Vega(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("vega").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads rho. A symbol whose key is absent from the file makes Parse fail and returns NA.
        ''' </summary>
        Public Shared Function Barchart_Option_Rho(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("rho").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads the bid field of the cached record.
        ''' </summary>
        Public Shared Function Barchart_Option_Bid(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("bid").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads bidSize. The property name is case-sensitive in SelectToken, so the record must
        ''' use exactly this casing.
        ''' </summary>
        Public Shared Function Barchart_Option_BidSize(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("bidSize").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads bidDate and passes it to FormatResult.
        ''' </summary>
        Public Shared Function Barchart_Option_BidDate(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                ' By default, JObject.Parse turns ISO-style date strings into DateTime values. If
                ' bidDate is stored that way, ToString below gives the date in the current
                ' culture's format rather than the original text.
                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("bidDate").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads ask from the record that was just reloaded.
        ''' </summary>
        Public Shared Function Barchart_Option_Ask(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("ask").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads askSize, keyed by the full option symbol.
        ''' </summary>
        Public Shared Function Barchart_Option_AskSize(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("askSize").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads askDate. The same date parsing applies here as for bidDate.
        ''' </summary>
        Public Shared Function Barchart_Option_AskDate(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("askDate").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Reads the high field.
        ''' </summary>
        Public Shared Function Barchart_Option_High(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("high").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads the low field, with the same NA result for any failure.
        ''' </summary>
        Public Shared Function Barchart_Option_Low(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("low").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads last, the field name used for the last price in the cached record.
        ''' </summary>
        Public Shared Function Barchart_Option_Last(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("last").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Reads change and passes the text through FormatResult.
        ''' </summary>
        Public Shared Function Barchart_Option_Change(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("change").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads percentChange. The value is returned exactly as FormatResult shapes it, with no
        ''' further scaling here.
        ''' </summary>
        Public Shared Function Barchart_Option_PercentChange(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("percentChange").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads premium from the reloaded dictionary.
        ''' </summary>
        Public Shared Function Barchart_Option_Premium(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("premium").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Reads settlement. A null in the record gives an empty string to FormatResult; a missing
        ''' key gives NA.
        ''' </summary>
        Public Shared Function Barchart_Option_Settlement(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("settlement").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Reads lastTradeDate. If the stored text looks like a date, it may come back
        ''' culture-formatted because of the default date parsing in JObject.Parse.
        ''' </summary>
        Public Shared Function Barchart_Option_LastTradeDate(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("lastTradeDate").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function

        ''' <summary>
        ''' Reads volume.
        ''' </summary>
        Public Shared Function Barchart_Option_Volume(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("volume").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Reads openInterest, the last quote field served from the cached file.
        ''' </summary>
        Public Shared Function Barchart_Option_OpenInterest(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            Dim result = StockLocation(genericitems.underlyingsymbol(symbol))
            If result = 0 Then Return "Symbol not in your stock list/s, click on My Symbols on menu, add the underlying symbols in a list, load that list and try again."


            Try
                publicvars.barchartoptiondict = file_and_dict_interactions.dict_from_file(GetTempFolder() + "\barchartoptionsdata.bin")

                Dim resultjson = file_and_dict_interactions.value_from_dict(symbol, publicvars.barchartoptiondict)

                Dim jsonO As JObject = JObject.Parse(resultjson)

                Dim VO = jsonO.SelectToken("openInterest").ToString()
                Return FormatResult(VO)

            Catch ex As Exception
                Return "NA"
            End Try


        End Function


        ''' <summary>
        ''' Fetches the expiration dates for a symbol's mapped symbol from the web service. It
        ''' writes each date in the rows below the active cell and returns a label for the calling
        ''' cell. Nothing is read from or written to the cached option dictionary.
        ''' </summary>
        Public Shared Function Barchart_Option_Expirations(symbol As String)

            If Licensing.IsLicenseValid = False Then Return msg

            ' Only a call from the active cell makes the request and writes to the sheet. Any
            ' other recalculation returns what GetCallerCachedValue supplies, so recalculating the
            ' sheet does not repeat the request or rewrite cells.
            If IsCallerActiveCell() = False Then
                Return GetCallerCachedValue()
            End If

            Try

                ' The empty-symbol check runs after the active-cell check, so an empty symbol
                ' recalculated elsewhere still returns the cached value rather than this message.
                If symbol = "" Then Return "No Symbol Provided"

                ' The overwrite prompt appears only while the qm_show_data_replace_warning setting
                ' is True. Answering No returns before any request is sent or any cell is changed.
                If My.MySettings.[Default].qm_show_data_replace_warning = True Then
                    If MsgBox("This function will overwrite the cells below the active cell with results and there is no Undo. Do you wish to continue?" + vbNewLine + vbNewLine +
                              "To disable this warning, go to NorriRia Settings > Data Sources > QuoteMedia and uncheck the warning option.", MsgBoxStyle.YesNo, "NorriRia") = MsgBoxResult.No Then
                        Return "Cancelled"
                    End If
                End If

                ' The parameter is replaced by the mapped symbol here, so both the request and the
                ' returned label use the mapped form.
                symbol = genericitems.underlyingsymbol(symbol)

                ' If with two arguments uses the AppSettings value when it exists and falls back
                ' to the built-in base address when the key is absent. The API key comes from user
                ' settings and the symbol is appended as given.
                Dim url As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.BarchartOnDemandUrl"), "http://ondemand.websol.barchart.com/") & "getEquityOptionsExpirations.json?apikey=" & My.MySettings.Default.barchartondemandkey & "&symbols=" & symbol
                ' The response text is fetched by GetShortString. A network failure there lands in
                ' the catch and returns NA.
                Dim qslist As String = Common.WebRequestHelper.GetShortString(url)

                Dim jsonO As JObject = JObject.Parse(qslist)
                ' The results token is re-parsed as an array. If the response has no results
                ' property, SelectToken gives Nothing, ToString throws, and the function returns
                ' NA.
                Dim jsonresultlist As JArray = JArray.Parse(jsonO.SelectToken("results").ToString())

                ' rowCount restarts at 1 for each entry in results, so every entry writes its
                ' dates starting from the row directly below the active cell.
                For Each j As JObject In jsonresultlist
                    Dim rowCount As Integer = 1
                    ' Each token in expirationDates becomes one cell. An entry without that
                    ' property makes the loop fail and returns NA, keeping any dates already
                    ' written.
                    For Each exp As JToken In j.SelectToken("expirationDates")
                        ' Worked case: three dates are written to Offset(1,0), Offset(2,0) and
                        ' Offset(3,0), the three cells directly beneath the active cell.
                        ' Missing.Value fills the optional argument of Range.Value. The cells
                        ' receive text from exp.ToString, which may be culture-formatted if
                        ' Json.NET parsed the values as dates.
                        AddinModule.CurrentInstance.ExcelApp.ActiveCell().Offset(rowCount, 0).Value(Missing.Value) = exp.ToString()
                        rowCount += 1
                    Next
                Next

            Catch ex As Exception
                ' Cells written before the failure keep their new values, because nothing here
                ' clears or restores them.
                Return "NA"

            End Try

            ' Reached only after every date has been written. The calling cell then shows the
            ' mapped symbol followed by " Expiration Dates".
            Return symbol & " Expiration Dates"

        End Function

#End Region

    End Class

End Class

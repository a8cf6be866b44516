' Holds the ribbon and command-bar click handlers for screeners, quick charts, news, earnings and
' dashboards in the Excel add-in. Gated handlers first check a licence tier and then check the
' symbols or cell selected in the active workbook. After that they either send a server URL to
' get_url_value1, write a formula, or open a form after storing its inputs in shared publicvars
' fields such as screener data, dashboard ID or web chart URL. Some handlers turn off Excel alerts
' and screen updating and put them back in Finally. The wired chart buttons pass a number from 1
' to 5 to MakeReadyMadeChart.
Imports System.IO
Imports AddinExpress.MSO
Imports NorriRia.Common
Imports Microsoft.Office.Core
Imports System.Runtime.Caching
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Net
Imports System.Web
Imports System.Xml.Serialization
Imports System.Net.Mail
Imports AddinExpress.RTD
Imports AddinExpress.MSO.EventHandlers
Imports DevExpress.XtraLayout.Filtering.Templates
Imports System.Linq

Imports Newtonsoft.Json
Imports System.Net.Http

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Starts a separate Excel instance through late-bound COM, reads its Version and converts it
    ''' to Integer, then quits and releases it. Under late binding a version string such as "16.0"
    ''' becomes 16. If Excel cannot be created or read, the exception is swallowed and the result
    ''' stays 0, so callers must treat 0 as unknown.
    ''' </summary>
    Public Shared Function GetExcelVersion() As Integer
        Dim eApp As Object = Nothing 'application
        Dim ver As Integer = 0
        Try
            'create instance of excel
            eApp = CreateObject("Excel.Application")

            'get the verions which tells you the version number
            ver = eApp.Version

            'get the build number to determine service packs for more
            'granular comparison
            Dim Build As Integer = eApp.Build
        Catch ex As Exception
        Finally
            'be sure to cleanup
            Try
                ' eApp is still Nothing if CreateObject failed, and quitting or releasing Nothing
                ' throws, so these calls are wrapped in their own Try.
                eApp.Quit()
                Marshal.ReleaseComObject(eApp)
            Catch
            End Try
            ' Forces a collection after the COM release so that leftover runtime wrappers for the
            ' extra Excel instance are finalized.
            GC.Collect()
        End Try

        Return ver
    End Function

    ''' <summary>
    ''' Option chain for exactly one symbol, gated on licence Type2. Zero or several symbols stop
    ''' with a message. The QuoteMedia flag decides between a server request and writing a sheet
    ''' formula.
    ''' </summary>
    Private Sub AdxRibbonButton17_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            ' 4096 is the system-modal style, added to the exclamation icon and the OK-only
            ' button.
            MsgBox(msg, 4096 + vbExclamation + vbOKOnly, "NorriRia")
            Return
        End If
        Dim flagchk As Boolean = False
        Dim no_of_symbols As Integer

        no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")


        If no_of_symbols > 1 Then
            MsgBox("Only one stock at a time")
            Exit Sub
        End If

        If no_of_symbols = 0 Then
            MsgBox("No stocks To Call")
            Exit Sub
        End If

        ExcelApp.DisplayAlerts = False

        If Not publicvars.QuoteMedia.IsActive Then
            Try
                ' The cleaned symbol list is appended to the OptionPricing path; any failure in
                ' the request is shown to the user.
                get_url_value1(mainurlforapisetting & "OptionPricing/" + genericitems.CleanListOfStocks, True, "")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Try
                ' This branch reads the symbol from the active cell itself rather than from the
                ' cleaned list. It writes the formula one row down and one column right. With MSFT
                ' in A1, B2 is selected and gets =qm_getOptionChain("MSFT"). Errors here are
                ' swallowed.
                Dim symbol = CStr(ExcelApp.ActiveCell.Value)
                ExcelApp.ActiveCell.Offset(1, 1).Select()

                ExcelApp.ActiveCell.FormulaR1C1 = "=qm_getOptionChain(""" & symbol & """)"
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds a "+"-joined, upper-cased list of the text values in the current Excel selection.
    ''' Numeric and empty cells are skipped. For cells msft, 12, an empty cell and aapl, the result
    ''' is "MSFT+AAPL". An empty or all-numeric selection returns "". The selection is read again on
    ''' every call.
    ''' </summary>
    Public Shared Function CleanListOfSelection() As String
        Dim cellsymbol As Object
        CleanListOfSelection = ""
        For Each cellsymbol In CurrentInstance.ExcelApp.Selection
            If Not IsNumeric(cellsymbol.value) Then
                If cellsymbol.value <> "" Then
                    If Len(cellsymbol.VALUE) < 1 Then
                        'continue
                    Else
                        CleanListOfSelection = CleanListOfSelection & "+" & cellsymbol.value.ToUpper
                    End If
                End If
            End If
        Next

        ' Drops the leading "+" that the loop puts before the first symbol. Mid tolerates a length
        ' past the end of the string.
        If CleanListOfSelection <> "" Then CleanListOfSelection = Mid(CleanListOfSelection, 2, Len(CleanListOfSelection))
    End Function

    ''' <summary>
    ''' Loads ApplicationOptions, builds a NewsFactory over the shared cache and opens a news form.
    ''' The form gets the Benzinga provider and the symbols found by ExcelHelper. Any failure along
    ''' this chain ends in one message box.
    ''' </summary>
    Private Sub AdxRibbonButton12_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles bt_news_and_alerts.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
            MsgBox(msg, 4096 + vbExclamation + vbOKOnly, "NorriRia")
            Return
        End If

        Try
            Dim appOptions = New ApplicationOptions()
            appOptions.Load(Nothing)

            Dim factory = New NewsFactory(appOptions, publicvars.mycache)

            Dim newsProvider = factory.CreateBenzingaNewsProvider()

            Dim form = New Forms.NewsForm(newsProvider, ExcelHelper.GetStockSymbols())
            form.Show()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes StocksData.csv from the temp folder if it is there, then calls RefreshNow1 whether
    ''' or not a file existed. Errors are logged, not shown.
    ''' </summary>
    Sub deleteStockFile()
        Try
            If File.Exists(GetTempFolder() + "\StocksData.csv") Then

                Dim MyFullFilePath As String

                MyFullFilePath = GetTempFolder() + "\StocksData.csv"

                If File.Exists(MyFullFilePath) Then File.Delete(MyFullFilePath)

            End If

            RefreshNow1()

        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a GET to the StockTwits OAuth sign-in address and only disposes the response.
    ''' Failures, including HTTP error statuses raised by GetResponse, go to the log file.
    ''' </summary>
    Private Sub AdxRibbonButton87_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        Try
            Dim webAddress As String
            webAddress = "https://api.stocktwits.com/api/2/oauth/signin?client_id=YOUR_STOCKTWITS_CLIENT_ID&redirect_uri=http%3A%2F%2Fwww.vendor.example%2Fstapp1&response_type=token&scope=read%2Cwatch_lists%2Cpublish_messages%2Cpublish_watch_lists%2Cfollow_users%2Cfollow_stocks"
            Dim ObjHttpRequest As HttpWebRequest = DirectCast(WebRequest.Create(webAddress), HttpWebRequest)
            Using objhttpresponse As HttpWebResponse = DirectCast(ObjHttpRequest.GetResponse(), HttpWebResponse)

            End Using

        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Licence Type3. Downloads the screener CSV into a typed DataTable, stores it with screener ID
    ''' 0 in publicvars, then opens frm_screener.
    ''' </summary>
    Private Sub AdxRibbonButton91_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton91.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim data As New DataTable

        ' If() falls back to the default bucket only when the app setting is missing (Nothing). A
        ' configured value is used as-is, so it must end with "/" for the file name to join
        ' correctly.
        Dim url = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ScreenerDataUrl"), "https://s3.us-east-2.amazonaws.com/norriria-server/") & "return_screener_data.csv"
        data = CurrentInstance.get_url_value_data_table_withProperDataType(url)

        publicvars.screenerID = 0
        publicvars.screenerData = data

        Dim form = New frm_screener
        form.Show()

    End Sub

    ''' <summary>
    ''' Opens the web screener page in the default browser, with no licence check.
    ''' </summary>
    Private Sub AdxRibbonButton14_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton17.OnClick, AdxRibbonButton14.OnClick
        System.Diagnostics.Process.Start("https://vendor.example/screener")
    End Sub

    Private Sub AdxRibbonButton92_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton92.OnClick
        MakeReadyMadeChart(1)
    End Sub
    Private Sub AdxRibbonButton96_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton96.OnClick, AdxRibbonSplitButton29.OnClick
        MakeReadyMadeChart(2)
    End Sub

    ''' <summary>
    ''' Licence Type3. Allows 1 to 10 symbols and opens chart_canvas with chart type "3".
    ''' </summary>
    Private Sub AdxRibbonButton153_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            MsgBox(msg)
            Return
        End If
        Dim xlapp_o As Object = Nothing

        ' Because Exit Sub inside this Try still runs Finally, the early exits for 0 or more than
        ' 10 symbols still restore alerts and screen updating.
        Try
            xlapp_o = CurrentInstance.ExcelApp
            xlapp_o.ScreenUpdating = False
            xlapp_o.DisplayAlerts = False

            Dim flagchk As Boolean = True
            Dim no_of_symbols As Integer

            no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")

            If no_of_symbols > 10 Then
                MsgBox("Maximum of 10 Stocks allowed per call")
                Exit Sub
            End If

            If no_of_symbols = 0 Then
                MsgBox("Please select a cell with a ticker symbol first.", 64, "NorriRia")
                Exit Sub
            End If

            Dim canvas As New chart_canvas
            canvas.chart_Type_Val = "3"
            canvas.Show()
        Catch ex As Exception

        Finally

            If Not (xlapp_o Is Nothing) Then
                xlapp_o.Application.DisplayAlerts = True

                xlapp_o.ScreenUpdating = True

            End If
        End Try
    End Sub


    ''' <summary>
    ''' Same pattern as the type "3" canvas handler, but opens chart type "4" and has no Finally.
    ''' Restoring state is done by hand on the zero-symbol path.
    ''' </summary>
    Private Sub AdxRibbonButton155_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            MsgBox(msg)
            Return
        End If
        Dim xlapp_o = CurrentInstance.ExcelApp
        xlapp_o.ScreenUpdating = False
        xlapp_o.DisplayAlerts = False

        Dim flagchk As Boolean = True
        Dim no_of_symbols As Integer

        no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")

        If no_of_symbols > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            Try
                Throw New Exception("An exception has occurred.")
            Catch ex As Exception
            End Try
        End If

        If no_of_symbols = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", 64, "NorriRia")
            ' Screen updating was turned off above; it is turned back on here before the early
            ' exit.
            xlapp_o.ScreenUpdating = True
            Exit Sub
        End If

        xlapp_o.Application.DisplayAlerts = False

        Dim canvas As New chart_canvas
        canvas.chart_Type_Val = "4"
        canvas.Show()

    End Sub

    ''' <summary>
    ''' Same flow again, opening chart_canvas with chart type "5".
    ''' </summary>
    Private Sub AdxRibbonButton160_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            MsgBox(msg)
            Return
        End If
        Dim xlapp_o = CurrentInstance.ExcelApp
        xlapp_o.ScreenUpdating = False
        xlapp_o.DisplayAlerts = False

        Dim flagchk As Boolean = True
        Dim no_of_symbols As Integer

        no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")

        If no_of_symbols > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            Try
                Throw New Exception("An exception has occurred.")
            Catch ex As Exception
            End Try
        End If

        If no_of_symbols = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", 64, "NorriRia")
            Exit Sub
        End If

        xlapp_o.Application.DisplayAlerts = False

        Dim canvas As New chart_canvas
        canvas.chart_Type_Val = "5"
        canvas.Show()

    End Sub
    ''' <summary>
    ''' MakeReadyMadeChart receives 1 through 5 from the wired buttons in this file; number 3 comes
    ''' from this button.
    ''' </summary>
    Private Sub AdxRibbonButton153_OnClick_2(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton153.OnClick
        MakeReadyMadeChart(3)
    End Sub

    Private Sub AdxRibbonButton155_OnClick_2(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton155.OnClick
        MakeReadyMadeChart(4)
    End Sub

    Private Sub AdxRibbonButton160_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton160.OnClick
        MakeReadyMadeChart(5)
    End Sub

    Private Sub AdxCommandBarButton2_Click(sender As Object)

    End Sub

    ''' <summary>
    ''' Opens the Barchart historical-data form with the module's _applicationOptions. No licence or
    ''' login check is made on this path.
    ''' </summary>
    Private Sub AdxCommandBarButton2_Click_1(sender As Object)

        Dim barhistoricalvalue As New barcharthisotircalclient(_applicationOptions)


        barhistoricalvalue.Show()
    End Sub

    ''' <summary>
    ''' Licence Type2. Opens the date picker form.
    ''' </summary>
    Private Sub AdxRibbonSplitButton20_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton20.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim form = New frm_date_picker
        form.Show()
    End Sub

    ''' <summary>
    ''' Licence Type1, and Barchart must be active from saved settings before the historical-data
    ''' form opens.
    ''' </summary>
    Private Sub AdxRibbonButton8_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles bt_barchart_historical_data.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If
        If Not Barchart.IsActive Then
            MsgBox("No Barchart login information found. Please check Settings form in Settings/Help Menu.")
            Return
        End If

        Dim barhistoricalvalue As System.Windows.Forms.Form = New barcharthisotircalclient(_applicationOptions)

        barhistoricalvalue.Show()
    End Sub

    ''' <summary>
    ''' Licence Type4. Loads fundamentals for each selected symbol in turn. A failure for one symbol
    ''' shows a message naming it, and the loop goes on with the rest. "MSFT+AAPL" leads to two
    ''' separate LoadFundamentals calls.
    ''' </summary>
    Private Sub AdxCommandBarButton2_Click_2(sender As Object)
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If CleanListOfSelection() = "" Then
            MsgBox("No stocks selected. Select cells with valid stock symbols and click this button to load fundamental data.")
            Exit Sub
        End If

        Dim symbollist1 As List(Of String) = Nothing

        Dim symbol As String() = CleanListOfSelection.Split("+")
        Dim counter As Integer = 0
        ' The counter runs from 1 and indexes with counter - 1, so it covers array slots 0 through
        ' Length - 1.
        For counter = 1 To symbol.Length
            Try
                LoadFundamentals(symbol(counter - 1))
            Catch ex As Exception
                MsgBox("Could not load " + symbol(counter - 1) + " it does not seem to be the right symbol, or we do not have historical fundamental data for it.")
            End Try

        Next

    End Sub


    Private Sub AdxRibbonButton162_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

    End Sub

    ''' <summary>
    ''' Licence Type3. Sets dashboard ID 1 in publicvars just before creating frm_WebBrowser.
    ''' </summary>
    Private Sub AdxRibbonButton163_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles btn_dash_1.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        publicvars.DashboardID = 1
        Dim dashboardForm = New frm_WebBrowser()
        dashboardForm.Show()
    End Sub

    ''' <summary>
    ''' Same as the first dashboard button but stores ID 2.
    ''' </summary>
    Private Sub AdxRibbonButton164_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton164.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        publicvars.DashboardID = 2
        Dim dashboardForm = New frm_WebBrowser()
        dashboardForm.Show()
    End Sub

    ''' <summary>
    ''' Licence Type3. Requests the RSI overbought filter from the server. It saves the current
    ''' alert setting, turns alerts off for the request and puts the saved value back in Finally.
    ''' </summary>
    Private Sub AdxRibbonButton87_OnClick_2(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton87.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim xlapp_o As Object = CurrentInstance.ExcelApp

        Dim originalDisplayAlertsSetting = xlapp_o.DisplayAlerts

        xlapp_o.DisplayAlerts = False
        xlapp_o.ScreenUpdating = True
        xlapp_o.Application.DisplayAlerts = False

        Try
            Dim url As String = mainurlforapisetting & "TechFilters/RSI/OverBought"

            get_url_value1(url, True, "")
        Catch ex As System.Exception
            MsgBox("An error occurred: " & ex.Message)
        Finally
            ' Errors while restoring alerts are swallowed, so they cannot hide the outcome of the
            ' request.
            Try
                xlapp_o.DisplayAlerts = originalDisplayAlertsSetting
                xlapp_o.Application.DisplayAlerts = originalDisplayAlertsSetting
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the overbought handler for the RSI oversold path. The error message here shows
    ''' only the exception text.
    ''' </summary>
    Private Sub AdxRibbonButton161_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton161.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim xlapp_o = CurrentInstance.ExcelApp

        Dim originalDisplayAlertsSetting As Object = xlapp_o.DisplayAlerts

        xlapp_o.DisplayAlerts = False
        xlapp_o.ScreenUpdating = True
        xlapp_o.Application.DisplayAlerts = False

        Try
            Dim url As String = mainurlforapisetting & "TechFilters/RSI/OverSold"

            get_url_value1(url, True, "")
        Catch ex As System.Exception
            MsgBox(ex.Message)
        Finally
            Try
                xlapp_o.DisplayAlerts = originalDisplayAlertsSetting
                xlapp_o.Application.DisplayAlerts = originalDisplayAlertsSetting
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Licence Type1. Allows 1 to 10 symbols and stores the Charting URL in publicvars. The string
    ''' from CleanListOfStocks is appended as-is, then frm_web_chart opens.
    ''' </summary>
    Private Sub AdxRibbonButton162_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton162.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim flagchk As Boolean = True
        Dim no_of_symbols As Integer

        no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")

        If no_of_symbols > 10 Then
            MsgBox("Maximum of 10 Stocks allowed per call")
            Exit Sub
        End If

        If no_of_symbols = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", 64, "NorriRia")
            Exit Sub
        End If

        publicvars.WebChartURL = mainurlforapisetting & "Charting/" + genericitems.CleanListOfStocks()

        Dim form = New frm_web_chart()
        form.Show()

    End Sub

    ''' <summary>
    ''' Licence Type1. Single-symbol version of the web chart handler, using the CandleCharting
    ''' path.
    ''' </summary>
    Private Sub AdxRibbonButton163_OnClick_1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton163.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        Dim flagchk As Boolean = True
        Dim no_of_symbols As Integer

        no_of_symbols = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks, "+")

        If no_of_symbols > 1 Then
            MsgBox("Maximum of 1 Stocks allowed per call")
            Exit Sub
        End If

        If no_of_symbols = 0 Then
            MsgBox("Please select a cell with a ticker symbol first.", 64, "NorriRia")
            Exit Sub
        End If

        publicvars.WebChartURL = mainurlforapisetting & "CandleCharting/" + genericitems.CleanListOfStocks()

        Dim form = New frm_web_chart()
        form.Show()

    End Sub


    ''' <summary>
    ''' Returns eight characters of the Base64 form of a freshly generated GUID, starting at the
    ''' second character. 16 GUID bytes encode to 24 Base64 characters, so Substring(1, 8) is always
    ''' in range, and the result differs on each call.
    ''' </summary>
    Public Shared Function ShortURL(longURL As String)


        Dim newGUID = System.Guid.NewGuid()
        Return Convert.ToBase64String(newGUID.ToByteArray()).Substring(1, 8)


    End Function

    ''' <summary>
    ''' Built the same way as ShortURL: eight characters of a new random GUID's Base64 text,
    ''' starting at index 1.
    ''' </summary>
    Public Shared Function LongURL(ShortURL As String)

        Dim newGUID = System.Guid.NewGuid()
        Return Convert.ToBase64String(newGUID.ToByteArray()).Substring(1, 8)


    End Function


    ''' <summary>
    ''' Licence Type2. Requests earnings for the date in the single selected cell. Checks run in
    ''' this order: numeric value, more than one cell, then a value that is not a date. Each failed
    ''' check stops with a message.
    ''' </summary>
    Private Sub AdxRibbonButton166_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles bt_earnings_by_date.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If
        Try

            If IsNumeric(ExcelApp.Selection.value) Then
                MsgBox("Select a cell with a date.")
                Exit Sub
            End If

            If ExcelApp.Selection.count > 1 Then
                MsgBox("Select only one cell and try again.")
                Exit Sub
            End If

            If Not IsDate(ExcelApp.Selection.Value) Then
                MsgBox("Select a cell with date.")
                Exit Sub
            End If

            Dim d1 As Date = DateValue(ExcelApp.Selection.Value)

            ' Builds the date key as the year followed by ZeroAdded month and ZeroAdded day, with
            ' no separators, for the earnings_by_date path.
            Dim datestring As String = d1.Year & ZeroAdded(d1.Month) & ZeroAdded(d1.Day)

            get_url_value1(mainurlforapisetting & "earnings_by_date/" & datestring, True, "")


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Requests earnings for the shared datepicstring with no licence check. Any failure is
    ''' swallowed without a message.
    ''' </summary>
    Public Sub Earnings()
        Try
            get_url_value1(mainurlforapisetting & "earnings_by_date/" & datepicstring, True, "")
        Catch
        End Try

    End Sub

End Class

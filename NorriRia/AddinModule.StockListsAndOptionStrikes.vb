' Ribbon click handlers for the add-in, each gated by a licence check, plus two option-chain
' helpers. Most handlers set shared fields and then open a form: the chart capture path
' (`twt_image_path`, `which_social_media`), the screener path (`screenerID`, `screenerData`), and
' the market-stats and dashboard paths (`publicvars`). Because each value is assigned before
' `Show` is called, it is already in place when the form runs. Two handlers build fixed
' currency-pair tables and write them to a sheet according to the `result_location` setting.
' `getStrikes` and `getExpirationDates` send the same QuoteMedia option-chain request and parse
' the returned option symbols by character position.
Imports Microsoft.VisualBasic.ApplicationServices
Imports NorriRia.Common

Imports System.Collections.Generic
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports NorriRia.Broker
Imports NorriRia.Backend

Imports RestSharp
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop
Imports NorriRia.Functions
Imports NorriRia.Forms
Imports NorriRia.Providers
Imports Microsoft.Win32
Imports NorriRia.Utilities

Partial Public Class AddinModule
    Inherits ADXAddinModule

    Private Sub AdxRibbonButton187_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton187.OnClick
        Try
            ' A Type2 licence is required; on failure the shared `msg` text is shown, and `Exit
            ' Sub` inside the `Try` leaves the handler before the form is opened.
            If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
                MsgBox(msg, vbSystemModal, "NorriRia")

                Exit Sub
            End If
            'do selection copy picture
            Dim img As String
            ' The capture always goes to one fixed file name in the temp folder, so each click
            ' overwrites the previous capture.
            img = GetTempFolder() + "\temp.jpg"

            ' `CopyPicture` puts a screen-appearance bitmap of the current selection on the
            ' clipboard, which is read back immediately below.
            ExcelApp.Selection.CopyPicture(Excel.XlPictureAppearance.xlScreen, Excel.XlCopyPictureFormat.xlBitmap)

            Dim objData As IDataObject
            objData = Clipboard.GetDataObject()

            ' `twt_image_path` is updated only when a bitmap is actually on the clipboard;
            ' otherwise it keeps whatever value it held before.
            If objData.GetDataPresent(DataFormats.Bitmap) Then
                Dim image1 As Image
                image1 = objData.GetData(DataFormats.Bitmap, True)
                image1.Save(img, Imaging.ImageFormat.Gif)
                image1.Dispose()
                twt_image_path = img
            End If
        Catch ex As Exception
            ' After an error is reported, execution continues, so the posting form still opens,
            ' possibly with an earlier image path.
            MsgBox(ex.Message, vbSystemModal, "NorriRia")
        End Try
        ' The target service is chosen through a shared field rather than a form argument, and it
        ' is set before the form is created.
        which_social_media = "Stocktwits"

        Dim frm_img = New frm_text_social()
        frm_img.Show()

    End Sub


    ''' <summary>
    ''' This handler and `bt_fundamental_screener_OnClick` run the same steps: a Type3 licence
    ''' check, a CSV download, then the screener form.
    ''' </summary>
    Private Sub AdxRibbonButton165_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton165.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim dt As New DataTable
        ' `AppSettings` returns Nothing when the key is absent, so `If()` falls back to the
        ' built-in base address; the file name is appended directly, so a configured base must end
        ' with a slash.
        Dim url As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ScreenerDataUrl"), "https://s3.us-east-2.amazonaws.com/norriria-server/") & "fundamental_screener_data.csv"
        ' The CSV is loaded into a DataTable whose columns are converted to suitable data types,
        ' so the screener can filter numerically.
        dt = CurrentInstance.get_url_value_data_table_withProperDataType(url)
        ' Screener id 0 and the loaded table are placed in shared fields before `frm_screener` is
        ' constructed.
        screenerID = 0
        screenerData = dt
        Dim frm As Form
        frm = New frm_screener()
        frm.Show()
    End Sub


    Private Sub bt_fundamental_screener_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles bt_fundamental_screener.OnClick

        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3)) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim dt As New DataTable
        Dim url As String = If(System.Configuration.ConfigurationManager.AppSettings("NorriRia.ScreenerDataUrl"), "https://s3.us-east-2.amazonaws.com/norriria-server/") & "fundamental_screener_data.csv"
        dt = CurrentInstance.get_url_value_data_table_withProperDataType(url)
        screenerID = 0
        screenerData = dt
        Dim frm As Form
        frm = New frm_screener()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Builds a two-column lookup of currency pairs, with the "=X" suffix form in one column and
    ''' the "$" prefix form in the other, one row per pair.
    ''' </summary>
    Private Sub AdxRibbonSplitButton29_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Dim dt As New DataTable
        dt.Columns.Add("Symbol Pattern 1", GetType(String))
        dt.Columns.Add("Symbol Pattern 2", GetType(String))

        dt.Rows.Add("AUDCAD=X", "$AUDCAD")
        dt.Rows.Add("AUDCHF=X", "$AUDCHF")
        dt.Rows.Add("AUDJPY=X", "$AUDJPY")
        dt.Rows.Add("AUDNZD=X", "$AUDNZD")
        dt.Rows.Add("AUDUSD=X", "$AUDUSD")
        dt.Rows.Add("CADCHF=X", "$CADCHF")
        dt.Rows.Add("CADJPY=X", "$CADJPY")
        dt.Rows.Add("CHFJPY=X", "$CHFJPY")
        dt.Rows.Add("CHFRON=X", "$CHFRON")
        dt.Rows.Add("CHFTRY=X", "$CHFTRY")
        dt.Rows.Add("EURAUD=X", "$EURAUD")
        dt.Rows.Add("EURCAD=X", "$EURCAD")
        dt.Rows.Add("EURCHF=X", "$EURCHF")
        dt.Rows.Add("EURCZK=X", "$EURCZK")
        dt.Rows.Add("EURDKK=X", "$EURDKK")
        dt.Rows.Add("EURGBP=X", "$EURGBP")
        dt.Rows.Add("EURHKD=X", "$EURHKD")
        dt.Rows.Add("EURHUF=X", "$EURHUF")
        dt.Rows.Add("EURILS=X", "$EURILS")
        dt.Rows.Add("EURJPY=X", "$EURJPY")
        dt.Rows.Add("EURMXN=X", "$EURMXN")
        dt.Rows.Add("EURNOK=X", "$EURNOK")
        dt.Rows.Add("EURNZD=X", "$EURNZD")
        dt.Rows.Add("EURPLN=X", "$EURPLN")
        dt.Rows.Add("EURRON=X", "$EURRON")
        dt.Rows.Add("EURRUB=X", "$EURRUB")
        dt.Rows.Add("EURSEK=X", "$EURSEK")
        dt.Rows.Add("EURSGD=X", "$EURSGD")
        dt.Rows.Add("EURTRY=X", "$EURTRY")
        dt.Rows.Add("EURUSD=X", "$EURUSD")
        dt.Rows.Add("EURZAR=X", "$EURZAR")
        dt.Rows.Add("GBPAUD=X", "$GBPAUD")
        dt.Rows.Add("GBPBGN=X", "$GBPBGN")
        dt.Rows.Add("GBPCAD=X", "$GBPCAD")
        dt.Rows.Add("GBPCHF=X", "$GBPCHF")
        dt.Rows.Add("GBPCZK=X", "$GBPCZK")
        dt.Rows.Add("GBPDKK=X", "$GBPDKK")
        dt.Rows.Add("GBPHKD=X", "$GBPHKD")
        dt.Rows.Add("GBPHUF=X", "$GBPHUF")
        dt.Rows.Add("GBPJPY=X", "$GBPJPY")
        dt.Rows.Add("GBPNOK=X", "$GBPNOK")
        dt.Rows.Add("GBPNZD=X", "$GBPNZD")
        dt.Rows.Add("GBPPLN=X", "$GBPPLN")
        dt.Rows.Add("GBPRON=X", "$GBPRON")
        dt.Rows.Add("GBPSEK=X", "$GBPSEK")
        dt.Rows.Add("GBPSGD=X", "$GBPSGD")
        dt.Rows.Add("GBPTRY=X", "$GBPTRY")
        dt.Rows.Add("GBPUSD=X", "$GBPUSD")
        dt.Rows.Add("GBPZAR=X", "$GBPZAR")
        dt.Rows.Add("HKDJPY=X", "$HKDJPY")
        dt.Rows.Add("NZDCAD=X", "$NZDCAD")
        dt.Rows.Add("NZDCHF=X", "$NZDCHF")
        dt.Rows.Add("NZDJPY=X", "$NZDJPY")
        dt.Rows.Add("NZDUSD=X", "$NZDUSD")
        dt.Rows.Add("SGDHKD=X", "$SGDHKD")
        dt.Rows.Add("SGDJPY=X", "$SGDJPY")
        dt.Rows.Add("TRYJPY=X", "$TRYJPY")
        dt.Rows.Add("USDBGN=X", "$USDBGN")
        dt.Rows.Add("USDCAD=X", "$USDCAD")
        dt.Rows.Add("USDCHF=X", "$USDCHF")
        dt.Rows.Add("USDCZK=X", "$USDCZK")
        dt.Rows.Add("USDDKK=X", "$USDDKK")
        dt.Rows.Add("USDHKD=X", "$USDHKD")
        dt.Rows.Add("USDHUF=X", "$USDHUF")
        dt.Rows.Add("USDILS=X", "$USDILS")
        dt.Rows.Add("USDJPY=X", "$USDJPY")
        dt.Rows.Add("USDMXN=X", "$USDMXN")
        dt.Rows.Add("USDNOK=X", "$USDNOK")
        dt.Rows.Add("USDPLN=X", "$USDPLN")
        dt.Rows.Add("USDRON=X", "$USDRON")
        dt.Rows.Add("USDRUB=X", "$USDRUB")
        dt.Rows.Add("USDSEK=X", "$USDSEK")
        dt.Rows.Add("USDSGD=X", "$USDSGD")
        dt.Rows.Add("USDTRY=X", "$USDTRY")
        dt.Rows.Add("USDZAR=X", "$USDZAR")

        ' Setting 1 writes into the existing sheet and 2 creates a new sheet; any other value
        ' builds the table but writes nothing.
        If My.Settings.result_location = 1 Then
            put_table_in_existing_sheet(dt, True)
        End If
        If My.Settings.result_location = 2 Then
            put_table_in_new_sheet(dt, True)
        End If
    End Sub

    ''' <summary>
    ''' Same two-column layout as the handler above, with extra pairs involving BGN, RON and TRY
    ''' crosses.
    ''' </summary>
    Private Sub AdxRibbonButton7_OnClick_2(sender As Object, control As IRibbonControl, pressed As Boolean)
        Dim dt As New DataTable
        dt.Columns.Add("Symbol Pattern 1", GetType(String))
        dt.Columns.Add("Symbol Pattern 2", GetType(String))
        dt.Rows.Add("AUDCAD=X", "$AUDCAD")
        dt.Rows.Add("AUDCHF=X", "$AUDCHF")
        dt.Rows.Add("AUDJPY=X", "$AUDJPY")
        dt.Rows.Add("AUDNZD=X", "$AUDNZD")
        dt.Rows.Add("AUDUSD=X", "$AUDUSD")
        dt.Rows.Add("BGNRON=X", "$BGNRON")
        dt.Rows.Add("CADCHF=X", "$CADCHF")
        dt.Rows.Add("CADJPY=X", "$CADJPY")
        dt.Rows.Add("CHFBGN=X", "$CHFBGN")
        dt.Rows.Add("CHFJPY=X", "$CHFJPY")
        dt.Rows.Add("CHFRON=X", "$CHFRON")
        dt.Rows.Add("CHFTRY=X", "$CHFTRY")
        dt.Rows.Add("EURAUD=X", "$EURAUD")
        dt.Rows.Add("EURCAD=X", "$EURCAD")
        dt.Rows.Add("EURCHF=X", "$EURCHF")
        dt.Rows.Add("EURCZK=X", "$EURCZK")
        dt.Rows.Add("EURDKK=X", "$EURDKK")
        dt.Rows.Add("EURGBP=X", "$EURGBP")
        dt.Rows.Add("EURHKD=X", "$EURHKD")
        dt.Rows.Add("EURHUF=X", "$EURHUF")
        dt.Rows.Add("EURILS=X", "$EURILS")
        dt.Rows.Add("EURJPY=X", "$EURJPY")
        dt.Rows.Add("EURMXN=X", "$EURMXN")
        dt.Rows.Add("EURNOK=X", "$EURNOK")
        dt.Rows.Add("EURNZD=X", "$EURNZD")
        dt.Rows.Add("EURPLN=X", "$EURPLN")
        dt.Rows.Add("EURRON=X", "$EURRON")
        dt.Rows.Add("EURRUB=X", "$EURRUB")
        dt.Rows.Add("EURSEK=X", "$EURSEK")
        dt.Rows.Add("EURSGD=X", "$EURSGD")
        dt.Rows.Add("EURTRY=X", "$EURTRY")
        dt.Rows.Add("EURUSD=X", "$EURUSD")
        dt.Rows.Add("EURZAR=X", "$EURZAR")
        dt.Rows.Add("GBPAUD=X", "$GBPAUD")
        dt.Rows.Add("GBPBGN=X", "$GBPBGN")
        dt.Rows.Add("GBPCAD=X", "$GBPCAD")
        dt.Rows.Add("GBPCHF=X", "$GBPCHF")
        dt.Rows.Add("GBPCZK=X", "$GBPCZK")
        dt.Rows.Add("GBPDKK=X", "$GBPDKK")
        dt.Rows.Add("GBPHKD=X", "$GBPHKD")
        dt.Rows.Add("GBPHUF=X", "$GBPHUF")
        dt.Rows.Add("GBPJPY=X", "$GBPJPY")
        dt.Rows.Add("GBPNOK=X", "$GBPNOK")
        dt.Rows.Add("GBPNZD=X", "$GBPNZD")
        dt.Rows.Add("GBPPLN=X", "$GBPPLN")
        dt.Rows.Add("GBPRON=X", "$GBPRON")
        dt.Rows.Add("GBPSEK=X", "$GBPSEK")
        dt.Rows.Add("GBPSGD=X", "$GBPSGD")
        dt.Rows.Add("GBPTRY=X", "$GBPTRY")
        dt.Rows.Add("GBPUSD=X", "$GBPUSD")
        dt.Rows.Add("GBPZAR=X", "$GBPZAR")
        dt.Rows.Add("HKDJPY=X", "$HKDJPY")
        dt.Rows.Add("NZDCAD=X", "$NZDCAD")
        dt.Rows.Add("NZDCHF=X", "$NZDCHF")
        dt.Rows.Add("NZDJPY=X", "$NZDJPY")
        dt.Rows.Add("NZDUSD=X", "$NZDUSD")
        dt.Rows.Add("SGDHKD=X", "$SGDHKD")
        dt.Rows.Add("SGDJPY=X", "$SGDJPY")
        dt.Rows.Add("TRYBGN=X", "$TRYBGN")
        dt.Rows.Add("TRYJPY=X", "$TRYJPY")
        dt.Rows.Add("TRYRON=X", "$TRYRON")
        dt.Rows.Add("USDBGN=X", "$USDBGN")
        dt.Rows.Add("USDCAD=X", "$USDCAD")
        dt.Rows.Add("USDCHF=X", "$USDCHF")
        dt.Rows.Add("USDCZK=X", "$USDCZK")
        dt.Rows.Add("USDDKK=X", "$USDDKK")
        dt.Rows.Add("USDHKD=X", "$USDHKD")
        dt.Rows.Add("USDHUF=X", "$USDHUF")
        dt.Rows.Add("USDILS=X", "$USDILS")
        dt.Rows.Add("USDJPY=X", "$USDJPY")
        dt.Rows.Add("USDMXN=X", "$USDMXN")
        dt.Rows.Add("USDNOK=X", "$USDNOK")
        dt.Rows.Add("USDPLN=X", "$USDPLN")
        dt.Rows.Add("USDRON=X", "$USDRON")
        dt.Rows.Add("USDRUB=X", "$USDRUB")
        dt.Rows.Add("USDSEK=X", "$USDSEK")
        dt.Rows.Add("USDSGD=X", "$USDSGD")
        dt.Rows.Add("USDTRY=X", "$USDTRY")
        dt.Rows.Add("USDZAR=X", "$USDZAR")
        ' The same output rule applies: 1 means the existing sheet, 2 means a new sheet, and other
        ' values produce no output.
        If My.Settings.result_location = 1 Then
            put_table_in_existing_sheet(dt, True)
        End If
        If My.Settings.result_location = 2 Then
            put_table_in_new_sheet(dt, True)
        End If
    End Sub

    ''' <summary>
    ''' Handles both the new-workbook and the workbook-open events, so the Barchart connection is
    ''' attempted each time a workbook is created or opened.
    ''' </summary>
    Private Sub App_WorkbookOpen() Handles AdxExcelAppEvents1.NewWorkbook, AdxExcelAppEvents1.WorkbookOpen
        Barchart.ConnectBarchart()


    End Sub
    Private Sub AdxRibbonSplitButton15_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton15.OnClick
        MsgBox("This function is being revised", MsgBoxStyle.OkOnly)
    End Sub
    Private Sub AdxRibbonSplitButton16_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton16.OnClick
        MsgBox("This function is being revised", MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Sets the download mode to "tops" before opening the shared chooser form; the same form is
    ''' opened in "benchmarks" mode below.
    ''' </summary>
    Private Sub AdxRibbonButton9_OnClick_1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton9.OnClick
        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        publicvars.list_download_type = "tops"
        Dim frm As Form
        frm = New frm_market_stats_chooser()
        frm.Show()
    End Sub
    ''' <summary>
    ''' Bound to two ribbon buttons; both open the chooser in "benchmarks" mode after a Type2
    ''' licence check.
    ''' </summary>
    Private Sub AdxRibbonButton7_OnClick_3(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton7.OnClick, AdxRibbonBtnUsefulList.OnClick
        Try
            If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
                MsgBox(msg, vbSystemModal, "NorriRia")

                Exit Sub
            End If

            publicvars.list_download_type = "benchmarks"
            Dim frm As Form
            frm = New frm_market_stats_chooser()
            frm.Show()

        Catch ex As Exception
            MsgBox(ex.Message, vbSystemModal, "NorriRia")
        End Try
    End Sub

    Private Sub AdxRibbonButton11_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        Dim frm As frm_WebBrowser
        frm = New frm_WebBrowser()
        ' The dashboard id is set after the form is constructed but before `Show`.
        publicvars.DashboardID = 4
        frm.Show()
    End Sub

    Private Sub AdxRibbonButton176_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)


        If (Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2)) Then
            MsgBox(msg, vbSystemModal, "NorriRia")
            Exit Sub
        End If

        Dim header As Boolean = False

        ' Counts the distinct symbols in the cleaned stock list, using "+" as the separator; the
        ' handler continues only when exactly one symbol is found.
        Dim num_stocks As Integer = genericitems.NumberOfUniqueSymbols(genericitems.CleanListOfStocks(), "+")
        If num_stocks > 1 Then
            MsgBox("Only one stock at a time")
            Exit Sub
        End If
        If num_stocks = 0 Then
            MsgBox("No stocks To Call")
            Exit Sub
        End If
        ' Excel alerts are suppressed while working and restored on both the no-account exit and
        ' the normal end.
        Dim prevDisplayAlerts As Boolean = ExcelApp.DisplayAlerts
        ExcelApp.DisplayAlerts = False
        If Not publicvars.QuoteMedia.IsActive Then
            Try
                MsgBox("No Quotemedia account found", vbSystemModal, "NorriRia")
            Catch ex As Exception

            End Try

            ExcelApp.DisplayAlerts = prevDisplayAlerts
            Exit Sub
        Else
            Try
                Dim symbol As String
                ' The symbol is read from the active cell, then the selection moves one row down
                ' and one column right, and the formula is written there; a symbol in B2 puts the
                ' formula in C3.
                symbol = ExcelApp.ActiveCell.Value
                ExcelApp.ActiveCell.Offset(1, 1).Select()
                ExcelApp.ActiveCell.FormulaR1C1 = "=qm_getOptionChainStructured(""" & symbol & """)"

            Catch ex As Exception
                MsgBox(ex.Message, vbSystemModal, "NorriRia")
            End Try



        End If
        ExcelApp.DisplayAlerts = prevDisplayAlerts


    End Sub

    ''' <summary>
    ''' No return type is declared, so the result is an Object: either a DataTable of distinct
    ''' strikes sorted ascending, or an error message string.
    ''' </summary>
    Public Function getStrikes(ByVal symbol As String, Optional ByVal expire As String = "all", Optional ByVal money As String = "all", Optional ByVal callput As String = "all")

        Try
            Dim dt As New DataTable

            ' In VB, a Nothing string compares equal to "", so both empty and missing filters
            ' become "all".
            If expire = "" Or expire Is Nothing Then expire = "all"
            If money = "" Or money Is Nothing Then money = "all"
            If callput = "" Or callput Is Nothing Then callput = "all"

            ' Only the symbol, expire, money and callput name/value pairs are filled in; every
            ' remaining pair slot is passed as Nothing.
            dt = publicvars.QuoteMedia.RequestListVBAReturnDataTable("getoptionchainsymbols", "symbol", symbol, "expire", expire, "money", money, "callput", callput, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

            Dim item As String
            Dim strikeprice As String
            Dim strike_number As String
            Dim strikes As New List(Of String)

            ' An "Error" column in the response skips parsing, so the result is an empty Strikes
            ' table rather than an exception.
            If Not dt.Columns.Contains("Error") Then
                For Each r As Object In dt.Rows
                    ' This value is replaced below; only the last 8 characters are used, with the
                    ' first 5 giving the whole-number strike and the last 3 the thousandths.
                    item = Right(r(0), 8)


                    ' For a symbol ending "00150500", `Left` gives "00150", `Int` gives 150, `Str`
                    ' gives " 150" with a leading space for positive numbers, and `Trim` yields
                    ' "150".
                    strikeprice = Trim(Str(Int(Left(Right(r(0), 8), 5))))

                    strike_number = "." & Right(Right(r(0), 8), 3)
                    ' A zero fraction keeps the strike as a whole number ("150"); otherwise the
                    ' three digits are appended, giving "150.500".
                    If strike_number = ".000" Then
                        item = strikeprice
                    Else
                        item = strikeprice & strike_number
                    End If

                    strikes.Add(item)
                Next
            End If

            ' A strike can repeat across calls, puts and expiries; `Distinct` drops duplicate
            ' strings while keeping the order of first appearance.
            strikes = New List(Of String)(strikes.Distinct)

            dt = ListToDataTable(strikes, "Strikes")

            ' Converting the column to Double makes the sort numeric, so 95 comes before 150
            ' instead of after it as plain text would.
            dt = dt.ApplyTypeToColumnAndReturnNewDataTable(Of Double)("Strikes")

            Return dt.SortAscAndReturnSortedDataTable("Strikes")


        Catch ex As Exception
            ' Any failure, including in the request, is returned as the message string, so callers
            ' must check the result type.
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Uses the same request and filter defaults as `getStrikes`, but extracts expiry dates from
    ''' each option symbol and returns them as text.
    ''' </summary>
    Public Function getExpirationDates(ByVal symbol As String, Optional ByVal expire As String = "all", Optional ByVal money As String = "all", Optional ByVal callput As String = "all")

        Try
            Dim dt As New DataTable

            If expire = "" Or expire Is Nothing Then expire = "all"
            If money = "" Or money Is Nothing Then money = "all"
            If callput = "" Or callput Is Nothing Then callput = "all"

            dt = publicvars.QuoteMedia.RequestListVBAReturnDataTable("getoptionchainsymbols", "symbol", symbol, "expire", expire, "money", money, "callput", callput, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
            Dim expirydatetmp As String
            Dim expirydate As String
            Dim expirydates As New List(Of String)


            If Not dt.Columns.Contains("Error") Then
                For Each r As Object In dt.Rows
                    ' Characters 8 to 13 of the symbol are read as YYMMDD; `Str` adds a leading
                    ' space for positive numbers, which `Trim` then removes.
                    expirydatetmp = Trim(Str(Mid(r(0), 8, 6)))


                    ' The six digits become "20YY-MM-DD" by prefixing the century and inserting
                    ' dashes after the year and month digits.
                    expirydate = "20" & Left(expirydatetmp, 2) & "-" & Mid(expirydatetmp, 3, 2) & "-" & Right(expirydatetmp, 2)
                    expirydates.Add(expirydate)

                Next
            End If

            ' Duplicates from calls, puts and strikes sharing an expiry are removed; unlike
            ' strikes, the dates stay in response order and are not sorted or typed.
            expirydates = New List(Of String)(expirydates.Distinct)

            dt = ListToDataTable(expirydates, "Expiry Dates")


            Return dt
        Catch ex As Exception

            ' As with strikes, an exception yields the message string instead of a table.
            Return ex.Message
        End Try
    End Function
End Class

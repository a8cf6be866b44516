' Ribbon click handlers that fetch financial statement data for the stock symbol in the selected
' Excel cell. Each fetch handler checks a license tier and confirms that exactly one non-numeric,
' non-empty cell is selected. It then builds a request path from mainurlforapisetting, a statement
' segment, the symbol and a "/q" or "/y" suffix, and hands that path to get_url_value1. Excel
' alerts are off for the duration of the request and are restored in a Finally block, and any
' exception becomes one generic message box. The remaining split-button handlers either show a
' hint, open frm_WebBrowser after setting the shared DashboardID, or call MakeReadyMadeChart.
Imports Microsoft.Office.Core
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Threading.Thread


Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "All Stocks Database Tables Items"


    ''' <summary>
    ''' Requests the BalanceSheet segment with the "/q" suffix. With "MSFT" in the selected cell,
    ''' the path passed on is mainurlforapisetting &amp; "BalanceSheet/MSFT/q". Checks run in this
    ''' order: license, numeric value, CheckUserSetting, cell count, empty value.
    ''' </summary>
    Private Sub AdxRibbonButton174_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton174.OnClick

        ' The license gate runs before any selection test, so an unlicensed user sees only the
        ' licensing error and never a selection message.
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' A numeric cell value counts as "no symbol", so a cell holding 42 stops here. A
        ' multi-cell selection returns an array for Value, and IsNumeric reports False for an
        ' array, so such a selection falls through to the later count check.
        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' When CheckUserSetting returns False the handler leaves without showing a message of its
        ' own. Here it runs before the single-cell check, so it is consulted even when several
        ' cells are selected.
        Dim para_mode As Boolean = CheckUserSetting()
        If para_mode = False Then Exit Sub

        ' Selection.count counts cells, so any range larger than one cell is refused before Value
        ' is compared with a string below.
        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' An empty cell yields Nothing for Value, and VB compares Nothing equal to "". A blank
        ' cell therefore gets the same message as a numeric one.
        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' This stops Excel prompts while the fetched data is written. Alerts are turned back on
        ' once the request has finished.
        Me.ExcelApp.DisplayAlerts = False

        Try
            ' Every fetch handler in this file passes True and an empty string as the last two
            ' arguments. Only the statement segment and the suffix differ between them.
            get_url_value1(mainurlforapisetting & "BalanceSheet/" & Me.ExcelApp.Selection.value & "/q", True, "")
        Catch ex As Exception
            ' Any exception raised while the path is built or inside get_url_value1 ends up here.
            ' The exception text is discarded, so every failure is reported as an invalid symbol.
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            ' Finally runs on both the success and the failure path, so alerts come back on
            ' whichever way the request ends.
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests CashFlow with "/y". Like every "/y" handler here it does not call CheckUserSetting,
    ''' so only the license and selection checks stand before the request.
    ''' </summary>
    Private Sub AdxRibbonSplitButton26_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton26.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            ' For the symbol "AAPL" this produces mainurlforapisetting & "CashFlow/AAPL/y".
            get_url_value1(mainurlforapisetting & "CashFlow/" & Me.ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests CashFlow with "/q". CheckUserSetting is called after the single-cell check here, so
    ''' a multi-cell selection gets the count message before the setting is consulted.
    ''' </summary>
    Private Sub AdxRibbonButton4_OnClick_1(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton4.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim para_mode As Boolean = CheckUserSetting()
        If para_mode = False Then Exit Sub

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            ' Alerts were switched off just above, so the Finally block below is what turns them
            ' back on.
            get_url_value1(mainurlforapisetting & "CashFlow/" & Me.ExcelApp.Selection.value & "/q", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub


    ''' <summary>
    ''' Wired to both AdxRibbonSplitButton12 and AdxRibbonSplitButton23, so either control runs the
    ''' IncomeStatement "/y" request. Editing this body changes the behaviour of both controls.
    ''' </summary>
    Private Sub AdxRibbonSplitButton23_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton12.OnClick, AdxRibbonSplitButton23.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            ' For the symbol "IBM" this produces mainurlforapisetting & "IncomeStatement/IBM/y".
            get_url_value1(mainurlforapisetting & "IncomeStatement/" & Me.ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests IncomeStatement with "/q". Its check order matches AdxRibbonButton174: license,
    ''' numeric value, CheckUserSetting, cell count, empty value.
    ''' </summary>
    Private Sub AdxRibbonButton175_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton175.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' Sits before the cell-count check, the same position it takes in AdxRibbonButton174.
        Dim para_mode As Boolean = CheckUserSetting()
        If para_mode = False Then Exit Sub

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            get_url_value1(mainurlforapisetting & "IncomeStatement/" & Me.ExcelApp.Selection.value & "/q", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests KeyRatios with "/q". Its check order matches AdxRibbonButton4_OnClick_1, with
    ''' CheckUserSetting placed after the cell-count check.
    ''' </summary>
    Private Sub AdxRibbonButton5_OnClick_1(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton5.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        ' A False result ends the handler silently, before the empty-cell message could be shown.
        Dim para_mode As Boolean = CheckUserSetting()
        If para_mode = False Then Exit Sub

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            get_url_value1(mainurlforapisetting & "KeyRatios/" & Me.ExcelApp.Selection.value & "/q", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests KeyRatios with "/y" and does not call CheckUserSetting.
    ''' </summary>
    Private Sub AdxRibbonSplitButton24_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton24.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            ' For the symbol "MSFT" this produces mainurlforapisetting & "KeyRatios/MSFT/y".
            get_url_value1(mainurlforapisetting & "KeyRatios/" & Me.ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests AllFundamental with "/y" and does not call CheckUserSetting.
    ''' </summary>
    Private Sub AdxRibbonSplitButton27_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton27.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        Try
            ' Reads Selection.value again inside the Try, so a failure while reading the value is
            ' also reported with the generic message.
            get_url_value1(mainurlforapisetting & "AllFundamental/" & Me.ExcelApp.Selection.value & "/y", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub

    ''' <summary>
    ''' Requests AllFundamental with "/q" and calls CheckUserSetting after the cell-count check.
    ''' </summary>
    Private Sub AdxRibbonButton3_OnClick_1(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton3.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If IsNumeric((Me.ExcelApp.Selection.value)) = True Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If


        If Me.ExcelApp.Selection.count > 1 Then
            MsgBox("You selected more than one cell, only one cell allowed", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Dim para_mode As Boolean = CheckUserSetting()
        If para_mode = False Then Exit Sub

        If Me.ExcelApp.Selection.value = "" Then
            MsgBox("Nothing selected with a stock symbol, select a cell that has the symbol and try again", MsgBoxStyle.SystemModal, "NorriRia")
            Exit Sub
        End If

        Me.ExcelApp.DisplayAlerts = False

        ' For the symbol "AAPL" this produces mainurlforapisetting & "AllFundamental/AAPL/q".
        Try
            get_url_value1(mainurlforapisetting & "AllFundamental/" & Me.ExcelApp.Selection.value & "/q", True, "")
        Catch ex As Exception
            MsgBox("Could not get the data for this Symbol. The symbol must be a valid US stock symbol", MsgBoxStyle.SystemModal, "NorriRia")
        Finally
            Me.ExcelApp.DisplayAlerts = True
        End Try


    End Sub


#End Region

    ''' <summary>
    ''' Handles the main button part of two split buttons. Clicking that part does no work and only
    ''' points the user to the dropdown items.
    ''' </summary>
    Private Sub AdxRibbonSplitButton3_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton10.OnClick, AdxRibbonSplitButton3.OnClick
        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    ''' <summary>
    ''' Same hint as above, for a single split button.
    ''' </summary>
    Private Sub AdxRibbonSplitButton4_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton4.OnClick
        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    Private Sub AdxRibbonSplitButton5_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton5.OnClick

        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    Private Sub AdxRibbonSplitButton6_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton6.OnClick
        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    Private Sub AdxRibbonSplitButton7_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton7.OnClick
        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    ''' <summary>
    ''' Shared by three split buttons, so all three show the identical hint when their main part is
    ''' clicked.
    ''' </summary>
    Private Sub AdxRibbonSplitButton8_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton8.OnClick, AdxRibbonSplitButton2.OnClick, AdxRibbonSplitButton11.OnClick
        MsgBox("Select a desired indicator from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    ''' <summary>
    ''' Gated on the Type3 license tier rather than the Type4 tier used by the statement handlers.
    ''' </summary>
    Private Sub AdxRibbonSplitButton17_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' Assigned before the form is constructed and shown, so the value is already set for any
        ' code that reads DashboardID from then on.
        DashboardID = 17

        ' A new form instance is created on each run. Show is modeless, so the handler returns
        ' immediately while the window stays open.
        Dim f As New frm_WebBrowser
        f.Show()
    End Sub

    ''' <summary>
    ''' Performs no license check of its own. It passes 2 straight to MakeReadyMadeChart.
    ''' </summary>
    Private Sub AdxRibbonSplitButton18_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonSplitButton18.OnClick

        MakeReadyMadeChart(2)

    End Sub


End Class

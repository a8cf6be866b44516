' These are ribbon click handlers for an Excel add-in module. They open NorriRia forms, show
' messages, or create a portfolio record from the selected cell. Most feature handlers first check
' a licence tier through Licensing and stop if that check fails, so no form or database work
' happens without the tier. Some handlers set publicvars fields before creating a form, so those
' values are already in place when the form is built and shown. Portfolio creation runs in order:
' validate the selection, look up the user ID by the saved user name, insert the row, then count
' to confirm the insert.
Imports MathNet.Numerics
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports NorriRia.Common
Imports System.Data.SqlClient


Imports System.IO
Imports Newtonsoft.Json
Imports QuoteMedia.Streamer.Client
Imports NorriRia.Forms
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports RestSharp
Imports AddinExpress.MSO
Imports System.Linq
Imports System.Drawing.Imaging
Imports System.Diagnostics

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub AdxRibbonSplitButton19_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton19.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        ' When nothingselected reports true, the user can open the charting knowledge-base page by
        ' answering Yes. Both answers end the handler, so the chart form opens only when a series
        ' is selected.
        If nothingselected() Then
            If MessageBox.Show("Select a series with data to make this chart, To learn more on this topic click Yes.", "NorriRia", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                System.Diagnostics.Process.Start("http://norriria.com/knowledgebase/norriria-charting/")
            Else

                Exit Sub
            End If
            Exit Sub
        End If

        ' The caption is stored in shared state before the line chart form is created, so the
        ' value is already set when the form is constructed.
        publicvars.CallingButtonCaption = "Line Plot"
        Dim f As New frm_line_chart
        f.Show()

    End Sub

    Private Sub AdxRibbonSplitButton15_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)
        Try
            ' This handler uses the Type4 licence tier, the same tier as the market stats handler
            ' below. Any exception in the block is reduced to a generic message by the catch.
            If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
                Microsoft.VisualBasic.MsgBox(msg, MsgBoxStyle.SystemModal, "NorriRia")
                Exit Sub
            End If
            ' The value "benchmarks" is placed in shared state before the chooser form is shown.
            publicvars.list_download_type = "benchmarks"
            Dim f As New frm_market_stats_chooser
            f.Show()
        Catch ex As Exception
            Microsoft.VisualBasic.MsgBox("Unexpected error.")
        End Try

    End Sub


    Private Sub AdxRibbonSplitButton16_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type4) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If
        ' Unlike the benchmarks handler, this one leaves publicvars.list_download_type unchanged,
        ' so the chooser sees whatever value the field already holds.
        Dim f As New frm_market_stats_chooser
        f.Show()

    End Sub

    Private Sub AdxRibbonSplitButton14_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonSplitButton14.OnClick
        ' The main part of this split button only points the user to its dropdown items.
        Microsoft.VisualBasic.MsgBox("Select a utility from the menu dropdown.", MsgBoxStyle.Information, "NorriRia")
    End Sub

    Private Sub AdxRibbonButton7_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean)

    End Sub

    Private Sub AdxCommandBarButton3_Click_1(sender As System.Object)

        Dim TransactionDate As String
        Dim chartday As String
        Dim chartmonth As String
        Dim chartyear As String
        ' The date string is built from today's parts in year, month, day order. The same string
        ' is used for both created_date and updated_date in the insert.
        chartday = ZeroAdded(DateTime.Today.Day.ToString)
        chartmonth = ZeroAdded(DateTime.Today.Month.ToString)
        chartyear = DateTime.Today.Year.ToString
        TransactionDate = chartyear & chartmonth & chartday

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' One cell must be selected before Selection.value is read as a single value.
        If Not OnlyOneSelected() Then
            Microsoft.VisualBasic.MsgBox("Please select only one cell with the Portfolio Name and continue. And also the portfolio name can not be a numeric value or a blank cell")
            Exit Sub
        End If


        Try
            ' If IsAlphaNum throws, for example because the value is not text, the catch runs a
            ' second check for a blank cell instead. Every path through the catch ends the
            ' handler.
            If Not IsAlphaNum(ExcelApp.Selection.value) Then
                Microsoft.VisualBasic.MsgBox("The value needs to be alpha numeric")
                Exit Sub
            End If
        Catch ex As Exception
            ' Comparing the selection to an empty string can itself throw. That inner exception's
            ' message is shown instead of a blank-cell warning.
            Try
                If ExcelApp.Selection.Value = "" Then
                    Microsoft.VisualBasic.MsgBox("Looks like selected cell/s has is blank. Please populate the cell with a text value and then try again.", MsgBoxStyle.SystemModal, "NorriRia")
                    Exit Sub
                End If
            Catch ex2 As Exception
                Microsoft.VisualBasic.MsgBox(ex2.Message)
            End Try
            Exit Sub

        End Try


        ' SaveorcreateUserID runs and the settings are saved before My.Settings.UserName is read
        ' for the user lookup below.
        SaveorcreateUserID("")
        My.Settings.Save()
        ' A duplicate name is rejected before any insert is attempted.
        If Portfolio_Exists(ExcelApp.Selection.Value) Then
            Microsoft.VisualBasic.MsgBox("You already have a portfolio with this name.", MsgBoxStyle.Exclamation, "NorriRia")
        Else


            Try
                ' The count and blank checks repeat inside this try, so any error they raise goes
                ' to the catch and its message box.
                If ExcelApp.Selection.count > 1 Then
                    Microsoft.VisualBasic.MsgBox("Select only one cell which has the name of your portfolio.")
                    Exit Sub
                End If
                If ExcelApp.Selection.Value = "" Then
                    Microsoft.VisualBasic.MsgBox("Please select the cell with the portfolio name, this cell appears to have no value")
                    Exit Sub
                End If
                Dim x As Integer
                ' Single quotes are doubled so the name stays inside the SQL literal. For example,
                ' O'Neil becomes O''Neil. A result of 0 is treated as no matching user.
                x = RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name='" & Replace(My.Settings.UserName, "'", "''") & "';", "")
                If x = 0 Then
                    Microsoft.VisualBasic.MsgBox("Could not find your user details, the portfolio was not created.", MsgBoxStyle.Exclamation, "NorriRia")
                    Exit Sub
                End If
                Dim query As String
                ' The portfolio name comes from the selected cell, and the description comes from
                ' the cell one column to its right through Offset(0, 1). Both are converted to
                ' strings and have their quotes doubled.
                query = "INSERT INTO p_user_portfolio_detail(user_id, portfolio_name, description, created_date, updated_date) " & _
                        "VALUES (" & x & ",'" & Replace(CStr(ExcelApp.Selection.Value), "'", "''") & "','" & Replace(CStr(ExcelApp.Selection.Offset(0, 1).value), "'", "''") & "', convert(date,'" & TransactionDate & "',103), convert(date,'" & TransactionDate & "',103));"
                RunDB(query, "")
                ' The insert is confirmed by counting portfolios with this name for user x. A
                ' count of 0 means the row was not added, so no success message is shown.
                If countPortfolio(ExcelApp.Selection.Value, x) = 0 Then
                    Microsoft.VisualBasic.MsgBox("The portfolio could not be added, please try again.", MsgBoxStyle.Exclamation, "NorriRia")
                    Exit Sub
                End If
                Microsoft.VisualBasic.MsgBox("Added new portfolio " & ExcelApp.Selection.Value, MsgBoxStyle.SystemModal)
            Catch err As Exception
                Microsoft.VisualBasic.MsgBox(err.Message, MsgBoxStyle.SystemModal, "NorriRia")
            End Try
        End If

    End Sub


    Private Sub AdxRibbonButton8_OnClick_2(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton8.OnClick
        ' This handler only shows a placeholder message and does no other work.
        Microsoft.VisualBasic.MsgBox("This function is being revised")
    End Sub

    Private Sub AdxRibbonButton12_OnClick_1(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton12.OnClick
        Microsoft.VisualBasic.MsgBox("This function is being revised")

    End Sub


    Private Sub AdxRibbonButton17_OnClick_1(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton17.OnClick
        Microsoft.VisualBasic.MsgBox("This function is being revised")
    End Sub


    Private Sub AdxRibbonButton166_OnClick_1(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton166.OnClick
        Microsoft.VisualBasic.MsgBox("This function is being revised")


    End Sub


    Private Sub AdxRibbonButton167_OnClick_1(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonButton167.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' An empty portfolio_database_path means no database file is configured. Two explanatory
        ' messages are shown and the transaction form is not opened.
        If My.Settings.portfolio_database_path = "" Then
            MsgBox("Please configure a database. Go to Settings/Help>>Settings>>Basic Settings>>Portfolio Management section and configure one to continue.", vbInformation, "NorriRia")
            MsgBox("NorriRia uses a local database where it can store portfolio and transactions in a robust analysis friendly structure. This database is called SQLite and is essentially a very lightweight standalone .db file which can store data in database type structure. To download a skeleton database file, click the -download database- button and save it on your machine. Then simply enter the path of this file in the textbox and save its location. NorriRia will start talking to this dabase to add portfolio and transactions. This file will hold your portfolio and transaction information. By having a file where you hold your portfolio, transaction information, you get the flexibility to take your portfolio database to another machine. At the same, your information remains with you on your computer. You are responsible for making sure this file is safe, secure and backed-up. To back up, copy and paste it somewhere safe as you would do with an Excel file.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If
        ' The transaction form opens only after the Type3 licence check passes and a database path
        ' is set.
        Dim f As New frm_add_transaction
        f.Show()

    End Sub


End Class

' These handlers serve three ribbon buttons that work on a local SQLite portfolio database: adding
' transactions from a selected column of portfolio names, listing one portfolio's transactions
' into a sheet, and deleting transactions by the IDs selected. Each handler checks the licence and
' the configured database path, then reads the current Excel selection and builds SQL text by
' hand. Text values are quoted by doubling single quotes, and numbers go through
' SqlNumericLiteral. The queries run through the _local database helpers, and every query is tied
' to user_id 1. The result for each row is shown by the cell's fill colour, with index 35 (green)
' marking success.
Imports System.IO
Imports System.Net.Http
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel
Imports System.Collections.Generic
Imports System.Globalization
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Ribbon Menu Item Code"

    ''' <summary>
    ''' Each selected cell holds a portfolio name, and the rest of its row is read by offset: 1
    ''' ticker, 2 transaction type, 3 price, 4 commission, 5 tax, 6 quantity, 7 transaction date, 8
    ''' currency, 9 amount. Each row is inserted on its own, so rows that fail do not stop later
    ''' rows.
    ''' </summary>
    Private Sub AdxRibbonButton182_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton182.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Exit Sub
        If My.Settings.portfolio_database_path = "" Then MsgBox("Please configure a database. Go to Settings/Help>>Settings>>Basic Settings>>Portfolio Management section and configure one to continue.", vbInformation, "NorriRia") : MsgBox("NorriRia uses a local database where it can store portfolio and transactions in a robust analysis friendly structure. This database is called SQLite and is essentially a very lightweight standalone .db file which can store data in database type structure. To download a skeleton database file, click the -download database- button and save it on your machine. Then simply enter the path of this file in the textbox and save its location. NorriRia will start talking to this dabase to add portfolio and transactions. This file will hold your portfolio and transaction information. By having a file where you hold your portfolio, transaction information, you get the flexibility to take your portfolio database to another machine. At the same, your information remains with you on your computer. You are responsible for making sure this file is safe, secure and backed-up. To back up, copy and paste it somewhere safe as you would do with an Excel file.", vbInformation, "NorriRia") : Exit Sub
        Dim transaction_date As String
        Dim dayist As String = ZeroAdded(Date.Today.Day.ToString()) : Dim monthist As String = ZeroAdded(Date.Today.Month.ToString()) : Dim Yearist As String = Date.Today.Year.ToString() : transaction_date = Yearist + monthist + dayist
        ' The value stored as created_date and updated_date ends up as the DateTimeToUnixTimestamp
        ' result for today, which replaces the concatenated year, month and day string.
        transaction_date = Yearist + monthist + dayist : transaction_date = XLLModule1.XLLContainer.DateTimeToUnixTimestamp(Today)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Exit Sub
        Try
            If OnlyOneSelectedBlank() Then MsgBox("Please select cells with Portfolio Names column as per the Add Multiple Transactions template. ", vbSystemModal, "NorriRia") : Exit Sub
            ' A selection spanning more than one column leaves without any message.
            If ExcelApp.Selection.Columns.count <> 1 Then Exit Sub
            Dim checkifemptyPortfolioNamecell As Boolean = True
            ' In VB an empty cell's value compares equal to "", so a blank cell anywhere in the
            ' selection ends the check at that cell and cancels the whole run before anything is
            ' inserted.
            For Each cell In ExcelApp.Selection          'we check for empty cell
                If cell.value = "" Then checkifemptyPortfolioNamecell = False : Exit For
            Next

8:          If checkifemptyPortfolioNamecell = False Then
                MsgBox("Looks like not all cells have appropriate values to add transactions. Please check your inputs and try again.", vbSystemModal, "NorriRia")
                Exit Sub
            End If
            Dim PortfolioQuery As String = ""
            For Each cell In ExcelApp.Selection
                ' A row that fails validation is reported and highlighted, and the loop goes on to
                ' the next selected cell.
                If ValidateTransactionRow(cell.Row, cell.Column) = False Then
                    MsgBox("Could not add row number " & cell.row & " because some data does not seem to be valid. Please check the highlighted cells.")
                    cell.interior.colorindex = 45
                Else
                    ' Rows whose portfolio name is not found get the failure highlight and no
                    ' insert.
                    If Portfolio_Exists(cell.value) = True Then
                        Dim user_id As Integer = 1
                        Dim priceValue As String = ""
                        Dim commissionValue As String = ""
                        Dim taxValue As String = ""
                        Dim amountValue As String = ""
                        Dim quantityValue As String = ""
                        ' All five numeric columns must parse, or the row is highlighted and
                        ' skipped. AndAlso stops at the first failure, so later literals stay "".
                        If Not (SqlNumericLiteral(cell.offset(0, 3).value, priceValue) AndAlso SqlNumericLiteral(cell.Offset(0, 4).value, commissionValue) AndAlso SqlNumericLiteral(cell.Offset(0, 5).value, taxValue) AndAlso SqlNumericLiteral(cell.Offset(0, 9).value, amountValue) AndAlso SqlNumericLiteral(cell.Offset(0, 6).value, quantityValue)) Then
                            cell.interior.colorindex = 45
                        Else
                            ' The portfolio, currency and transaction type IDs are looked up by
                            ' name in subqueries, so the row needs no ID columns. The numeric
                            ' columns go in unquoted as invariant-culture literals.
                            PortfolioQuery = "INSERT INTO p_transaction_detail (user_portfolio_id, currency_id, transaction_type_id, ticker_symbol, buyorsellprice,commission, tax, amount, created_date, updated_date, quantity, transaction_date) values ((select user_portfolio_id from p_user_portfolio_detail where portfolio_name='" & Replace(CStr(cell.value), "'", "''") & "' and user_id='" & user_id & "') ,(select currency_id from currency_detail where base_currency='" & Replace(CStr(cell.Offset(0, 8).value), "'", "''") & "'), (select transaction_type_id from p_transaction_type_detail where transaction_type='" & Replace(CStr(cell.offset(0, 2).value), "'", "''") & "') ,'" & Replace(CStr(cell.Offset(0, 1).value), "'", "''") & "'," & priceValue & "," & commissionValue & "," & taxValue & "," & amountValue & ",'" & transaction_date & "','" & transaction_date & "'," & quantityValue & ",'" & Replace(CStr(cell.offset(0, 7).value), "'", "''") & "') ;"
                            ' Only a return value of exactly 1 counts as success and turns the
                            ' cell green. Any other value gets the failure highlight.
                            Dim res = CurrentInstance.RunDBandReturnSuccess_local(PortfolioQuery, "")
                            If (res = 1) Then
                                cell.interior.colorindex = 35
                            Else
                                cell.interior.colorindex = 45
                            End If
                        End If

                    Else
                        cell.interior.colorindex = 45
                    End If
                End If

9:
            Next
            MsgBox("Items marked In Green were added.", vbSystemModal, "NorriRia")
        Catch ex As Exception
            MsgBox("Please check the the data you supplied And Try again.", vbSystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' The value is parsed in the user's current culture and written back in round-trip invariant
    ''' form, so the SQL always uses a period as the decimal separator. For example, "2,5" in a
    ''' comma-decimal culture gives 2.5, which is written as "2.5", and "1e3" becomes "1000".
    ''' </summary>
    Private Shared Function SqlNumericLiteral(value As Object, ByRef literal As String) As Boolean
        Dim number As Double
        ' An empty cell arrives as Nothing and is rejected before parsing, leaving literal
        ' unchanged.
        If value Is Nothing Then Return False
        ' NumberStyles.Float allows a sign, a decimal point, an exponent and surrounding spaces,
        ' but not thousands separators. A grouped number such as "1,234.5" therefore fails here.
        If Not Double.TryParse(CStr(value), NumberStyles.Float, CultureInfo.CurrentCulture, number) Then Return False
        literal = number.ToString("R", CultureInfo.InvariantCulture)
        Return True
    End Function

    ''' <summary>
    ''' Lists the transactions of the single selected portfolio name, with readable column headings,
    ''' and writes them to a sheet.
    ''' </summary>
    Private Sub AdxRibbonButton183_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton183.OnClick ' list of transactions

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Exit Sub
        If My.Settings.portfolio_database_path = "" Then MsgBox("Please configure a database. Go to Settings/Help>>Settings>>Basic Settings>>Portfolio Management section and configure one to continue.", vbInformation, "NorriRia") : MsgBox("NorriRia uses a local database where it can store portfolio and transactions in a robust analysis friendly structure. This database is called SQLite and is essentially a very lightweight standalone .db file which can store data in database type structure. To download a skeleton database file, click the -download database- button and save it on your machine. Then simply enter the path of this file in the textbox and save its location. NorriRia will start talking to this dabase to add portfolio and transactions. This file will hold your portfolio and transaction information. By having a file where you hold your portfolio, transaction information, you get the flexibility to take your portfolio database to another machine. At the same, your information remains with you on your computer. You are responsible for making sure this file is safe, secure and backed-up. To back up, copy and paste it somewhere safe as you would do with an Excel file.", vbInformation, "NorriRia") : Exit Sub
        ' The selection must be one non-empty cell, because its value becomes the portfolio name
        ' filter.
        If OnlyOneSelected() = False Then MsgBox("Please Select only one cell with a valid portfolio For which you want To list transactions", vbSystemModal, "NorriRia") : Exit Sub
        If ExcelApp.Selection.value = "" Then MsgBox("Select the cell With valid portfolio name", vbSystemModal, "NorriRia") : Exit Sub

        Dim dtnew As DataTable
        ' This is an inner join over four tables. A transaction whose currency or type ID has no
        ' matching row in the lookup tables is left out of the listing.
        Dim transactionlisting As String = "Select t.transaction_id As [Transaction ID], up.portfolio_name As [Portfolio Name],  ticker_symbol As Symbol, transaction_type As [Transaction Type],  buyorsellprice As Price, commission As Commission, tax As Tax, quantity As Quantity, transaction_date As [Transaction Date], base_currency As Currency, amount As Amount, t.created_date As [Created Date]
   from  [p_transaction_detail] t , p_user_portfolio_detail up , p_transaction_type_detail ttd , currency_detail c
  where up.portfolio_name='" & Replace(CStr(ExcelApp.Selection.value), "'", "''") & "' and up.user_portfolio_id=t.user_portfolio_id and up.user_id=1 and c.currency_id=t.currency_id and t.transaction_type_id=ttd.transaction_type_id ;"

        dtnew = ReturnDBDataTable_local(transactionlisting, False, Nothing, "")
        ' Placement follows the result_location setting: 1 writes into the existing sheet and 2
        ' into a new sheet. For any other value, nothing is written.
        If My.Settings.result_location = 1 Then put_table_in_existing_sheet(dtnew, True)
        If My.Settings.result_location = 2 Then put_table_in_new_sheet(dtnew, True)
    End Sub

    ''' <summary>
    ''' Deletes each transaction whose ID is in the selected single column, and colours each deleted
    ''' cell green.
    ''' </summary>
    Private Sub AdxRibbonButton184_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton184.OnClick  'delete multiple transaction
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then Licensing.ShowErrorMessageBox() : Exit Sub
        If My.Settings.portfolio_database_path = "" Then MsgBox("Please configure a database. Go to Settings/Help>>Settings>>Basic Settings>>Portfolio Management section and configure one to continue.", vbInformation, "NorriRia") : MsgBox("NorriRia uses a local database where it can store portfolio and transactions in a robust analysis friendly structure. This database is called SQLite and is essentially a very lightweight standalone .db file which can store data in database type structure. To download a skeleton database file, click the -download database- button and save it on your machine. Then simply enter the path of this file in the textbox and save its location. NorriRia will start talking to this dabase to add portfolio and transactions. This file will hold your portfolio and transaction information. By having a file where you hold your portfolio, transaction information, you get the flexibility to take your portfolio database to another machine. At the same, your information remains with you on your computer. You are responsible for making sure this file is safe, secure and backed-up. To back up, copy and paste it somewhere safe as you would do with an Excel file.", vbInformation, "NorriRia") : Exit Sub
        If ExcelApp.Selection.columns.count <> 1 Then MsgBox("Select only one column which is the first column of the transaction table. ") : Exit Sub
        ' The selection must pass the CellType check as "Value" before any database call is made.
        If CellType(ExcelApp.Selection) <> "Value" Then MsgBox("Please select cells in the column Transaction ID only.") : Exit Sub

        Try
            Dim transactionQuery As String
            For Each transactionCell In ExcelApp.Selection
                ' Confirms the ID belongs to a portfolio of the local database's user, 1, as List
                ' Transactions reads, before deleting it.
                transactionQuery = "SELECT transaction_id FROM [p_transaction_detail] where transaction_id = '" & Replace(CStr(transactionCell.value), "'", "''") & "' and user_portfolio_id in ( select user_portfolio_id from p_user_portfolio_detail where user_id=1) LIMIT 1;"

                ' A count of zero means the ID is unknown or belongs to another user. That cell is
                ' skipped without any change of colour.
                If RunDBScalarInt_local(transactionQuery, "") >= 1 Then
                    transactionQuery = "delete from p_transaction_detail where transaction_id='" & Replace(CStr(transactionCell.Value), "'", "''") & "'"
                    ' A failed delete is swallowed, so the cell stays uncoloured and the loop
                    ' continues with the next ID.
                    Try
                        RunDB_local(transactionQuery, "")
                        transactionCell.interior.colorindex = 35
                    Catch ex As Exception

                    End Try
                End If
            Next transactionCell
            ' Cells not marked green were either not found or not deleted.
            MsgBox("The transactions marked in Green were deleted.", vbSystemModal, "NorriRia")
        Catch ex As Exception
            ' An error outside the per-row delete ends the loop and shows the exception text.
            ' Deletes already done are not undone.
            MsgBox(ex.Message)
        End Try
    End Sub

#End Region

End Class

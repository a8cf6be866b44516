Imports System.Data.SQLite
Imports System.IO
Imports Xunit
Imports Excel = Microsoft.Office.Interop.Excel

' The portfolio jobs (Add Multiple, List and Delete Transactions; licence Type3) from the code
' behind their checks: the local database methods on a database made from the shipped schema,
' portfolio.sql, and the checks of a transaction row.
<Collection("DataServer")>
Public Class PortfolioTests

    Private Shared ReadOnly Settings As Global.NorriRia.My.MySettings = Global.NorriRia.My.MySettings.Default

    ''' <summary>Loads the add-in with My.Settings.portfolio_database_path naming a new database
    ''' made from portfolio.sql, holding the portfolio "O'Neil Growth".</summary>
    Private Shared Sub WithPortfolio(test As Action(Of Excel.Application, AddinModule))
        Dim folder = New DirectoryInfo(Path.GetDirectoryName(GetType(PortfolioTests).Assembly.Location))
        While Not File.Exists(Path.Combine(folder.FullName, "NorriRia.sln"))
            folder = folder.Parent
        End While
        Dim database = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db")
        Using connection As New SQLiteConnection("Data Source=" & database)
            connection.Open()
            Using command As New SQLiteCommand(File.ReadAllText(Path.Combine(folder.FullName, "NorriRia", "portfolio.sql")) &
                                               "INSERT INTO p_user_portfolio_detail (user_id, portfolio_name) VALUES (1, 'O''Neil Growth');", connection)
                command.ExecuteNonQuery()
            End Using
        End Using
        Try
            ' After the start-up, which reloads the saved settings.
            RibbonTests.WithAddin(Sub(app, host, addin)
                                      Settings.portfolio_database_path = database
                                      test(app, addin)
                                  End Sub)
        Finally
            Settings.portfolio_database_path = ""
            SQLiteConnection.ClearAllPools()
            File.Delete(database)
        End Try
    End Sub

    <Fact>
    Public Sub LocalDatabaseMethodsAddFindAndDeleteTransactions()
        WithPortfolio(Sub(app, addin)
                          Assert.True(addin.Portfolio_Exists("O'Neil Growth"))
                          Assert.False(addin.Portfolio_Exists("Income"))
                          ' Add Multiple's insert: the ids come from the names by subselects.
                          Assert.Equal(1, addin.RunDBandReturnSuccess_local("INSERT INTO p_transaction_detail (user_portfolio_id, currency_id, transaction_type_id, ticker_symbol, buyorsellprice, commission, tax, amount, created_date, updated_date, quantity, transaction_date) values ((select user_portfolio_id from p_user_portfolio_detail where portfolio_name='O''Neil Growth' and user_id='1'), (select currency_id from currency_detail where base_currency='EUR'), (select transaction_type_id from p_transaction_type_detail where transaction_type='Buy'), 'MSFT', 10.5, 1, 0, 106, '1700000000', '1700000000', 10, '03/15/2024');"))
                          Assert.Equal(0, addin.RunDBandReturnSuccess_local("INSERT INTO no_such_table VALUES (1);"))
                          Assert.Equal("MSFT", addin.RunDBReturnValue_local("SELECT ticker_symbol FROM p_transaction_detail WHERE currency_id = 3 AND transaction_type_id = 1;"))
                          ' Delete Transactions: the id is looked up, then deleted.
                          Dim id = addin.RunDBScalarInt_local("SELECT transaction_id FROM [p_transaction_detail] LIMIT 1;")
                          Assert.True(id >= 1)
                          addin.RunDB_local("delete from p_transaction_detail where transaction_id='" & id & "'")
                          Assert.Equal("", addin.RunDBReturnValue_local("SELECT ticker_symbol FROM p_transaction_detail;"))
                      End Sub)
    End Sub

    ' Add Transaction's form offers the user's portfolios and stores the transaction, which List
    ' Transactions' joins list and Delete Transactions' query finds (in a portfolio of user 1).
    <Fact>
    Public Sub AddTransactionStoresATransactionToListAndDelete()
        WithPortfolio(Sub(app, addin)
                          Using form As New frm_add_transaction()
                              form.Show()
                              form.PortfolioTextEdit.EditValue = "O'Neil Growth"
                              Assert.Equal("O'Neil Growth", form.PortfolioTextEdit.EditValue)
                              ' Typed, as the user types them.
                              form.SymbolTextEdit.Text = "MSFT"
                              form.ComboBoxEdit2.EditValue = "USD"
                              form.ComboBoxEdit3.EditValue = "Buy"
                              form.QuantiyTextEdit.Text = "10"
                              form.PriceTextEdit.Text = "5"
                              form.CommissionTextEdit.Text = "2"
                              form.TaxTextEdit.Text = "1"
                              form.DateDateEdit.EditValue = New Date(2024, 3, 15)
                              RibbonTests.AcceptingDialogs(Sub() form.SimpleButton2.PerformClick())
                          End Using
                          Dim listed = addin.ReturnDBDataTable_local("Select t.transaction_id, ticker_symbol, transaction_type, base_currency, amount from [p_transaction_detail] t, p_user_portfolio_detail up, p_transaction_type_detail ttd, currency_detail c where up.portfolio_name='O''Neil Growth' and up.user_portfolio_id=t.user_portfolio_id and up.user_id=1 and c.currency_id=t.currency_id and t.transaction_type_id=ttd.transaction_type_id;")
                          Assert.Equal({"MSFT", "Buy", "USD", "53"}, {listed.Rows(0)(1), listed.Rows(0)(2), listed.Rows(0)(3), CStr(listed.Rows(0)(4))})
                          Dim id = listed.Rows(0)(0)
                          Assert.Equal(CInt(id), addin.RunDBScalarInt_local("SELECT transaction_id FROM [p_transaction_detail] where transaction_id = '" & id & "' and user_portfolio_id in ( select user_portfolio_id from p_user_portfolio_detail where user_id=1) LIMIT 1;"))
                      End Sub)
    End Sub

    ' List Transactions puts the table beside the selected cell, Unix times as dates.
    <Fact>
    Public Sub ListedTransactionsGoBesideTheSelectionWithTimesAsDates()
        WithPortfolio(Sub(app, addin)
                          addin.RunDBandReturnSuccess_local("INSERT INTO p_transaction_detail (user_portfolio_id, ticker_symbol, created_date) VALUES (1, 'AAPL', '1700000000');")
                          Dim table = addin.ReturnDBDataTable_local("SELECT ticker_symbol As Symbol, created_date As [Created Date] FROM p_transaction_detail;")
                          app.ActiveSheet.Range("A1").Select()
                          addin.put_table_in_existing_sheet(table, True)
                          Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                          Assert.Equal({"Symbol", "Created Date", "AAPL"}, {sheet.Range("B1").Value, sheet.Range("C1").Value, sheet.Range("B2").Value})
                          Assert.Equal(New Date(2023, 11, 14), CDate(sheet.Range("C2").Value).Date)
                      End Sub)
    End Sub

    ' Add Multiple's row check asks the backend whether it knows the row's symbol.
    <Fact>
    Public Sub AKnownSymbolIsFoundForPortfolios()
        RibbonTests.WithAddin(Sub(app, host, addin) Assert.True(addin.Symbol_Exists_for_portfolios("AAPL")))
    End Sub

    ' List My Portfolios asks for one blank cell: a cell that holds a number is refused.
    <Fact>
    Public Sub ACellWithANumberIsNoPlaceForThePortfolioList()
        RibbonTests.WithAddin(Sub(app, host, addin)
                                  app.ActiveSheet.Range("A1").Value = 12
                                  app.ActiveSheet.Range("A1").Select()
                                  Assert.False(addin.OnlyOneSelectedBlank())
                              End Sub)
    End Sub

    ' The checks of a row of the Add Multiple template that show no message box.
    <Fact>
    Public Sub TransactionRowCheckMarksTheFirstBadCell()
        WithPortfolio(Sub(app, addin)
                          Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                          sheet.Range("A2").Value = 12
                          Assert.False(addin.ValidateTransactionRow(2, 1))
                          Assert.Equal(45, CInt(sheet.Range("A2").Interior.ColorIndex))

                          sheet.Range("A3").Value = "O'Neil Growth"
                          sheet.Range("A3").Interior.ColorIndex = 45
                          sheet.Range("B3").Value = 42
                          Assert.False(addin.ValidateTransactionRow(3, 1))
                          Assert.Equal(CInt(Excel.XlColorIndex.xlColorIndexNone), CInt(sheet.Range("A3").Interior.ColorIndex))
                          Assert.Equal(45, CInt(sheet.Range("B3").Interior.ColorIndex))
                      End Sub)
    End Sub

    ' A full row passes with a plain date; a date with a time of day is not in MM/dd/yyyy.
    <Fact>
    Public Sub TransactionRowWithADateAndTimeIsRefused()
        WithPortfolio(Sub(app, addin)
                          Dim sheet = CType(app.ActiveSheet, Excel.Worksheet)
                          sheet.Range("A2:J2").Value = New Object() {"O'Neil Growth", "AAPL", "Buy", 10, 1, 0, 100, "3/15/2024", "USD", 10}
                          Assert.True(addin.ValidateTransactionRow(2, 1))
                          sheet.Range("H2").Value = "3/15/2024 10:30"
                          Dim valid = True
                          Assert.Contains("MM/dd/YYYY", RibbonTests.AcceptingDialogs(Sub() valid = addin.ValidateTransactionRow(2, 1)).Single())
                          Assert.False(valid)
                      End Sub)
    End Sub

End Class

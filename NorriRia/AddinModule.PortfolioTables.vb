' Excel add-in handlers for a user's portfolios. They resolve the licensed user to a database user
' id kept in My.Settings, list portfolios and transactions, delete and rename portfolios, and
' write DataTables into cells around the current selection. Each click handler first checks the
' Type3 license, then validates the selection (one cell, either blank or holding a portfolio
' name), and only then runs queries through the RunDB, RunDBReturnValue and ReturnDBDataTable
' helpers. Listing results go to the active sheet when My.Settings.result_location is 1 and to a
' new sheet when it is 2. Portfolio and transaction checks use the local query helper, while user
' and ticker lookups target norriria.dbo tables.
Imports System.Web
Imports System.Windows.Forms
Imports AddinExpress.XL
Imports DevExpress.XtraEditors
Imports NorriRia.Common
Imports Microsoft.Office.Interop
Imports LogicNP.CryptoLicensing
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ddfplus
Imports System.Drawing.Imaging
Imports DevExpress.XtraCharts
Imports NorriRia.WorksheetFunctions
Imports System.Drawing.Design
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraLayout
Imports DevExpress.XtraLayout.Customization
Imports AddinExpress.RTD
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net.Http
Imports EO.WebBrowser.DOM
Imports System.Runtime.Caching
Imports MathNet.Numerics
Imports System.Globalization.CultureInfo


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Looks up the licensed user's id and creates a user_detail row first if none exists. It then
    ''' stores the id and user name in My.Settings. A non-empty argument replaces
    ''' DatabaseConnectionString, and that change stays in effect for every later query that passes
    ''' the field.
    ''' </summary>
    Public Sub SaveorcreateUserID(Optional myDataBaseConnectionString As String = "")

        'This function should be run ONLY once in the beginning

        If (myDataBaseConnectionString <> "") Then DatabaseConnectionString = myDataBaseConnectionString

        Dim H As String =
       ("AMAAMACtX48fYkFI2E7kgem8tzqYOFc2+K1yOPzp3QIka6kKlkXxqA+XZns8t2teku7DepMDAAEAAQ==")
        Dim V As CryptoLicense
        ' The license is loaded from registry storage using the key string H, and its UserData
        ' supplies the user name.
        V = New CryptoLicense(LicenseStorageMode.ToRegistry, H)
        V.Load()

        Dim currentlicense As String, mykey() As String

        currentlicense = V.LicenseCode
        ' Only the text before the first "#" is used as the user name. For example, "trader#42"
        ' yields "trader", and UserData with no "#" is used whole.
        mykey = Split(V.UserData.ToString, "#")

        Dim created_date As String
        Dim userKeyDay As String = ZeroAdded(Date.Today.Day.ToString())
        Dim userKeyMonth As String = ZeroAdded(Date.Today.Month.ToString())
        Dim userKeyYear As String = Date.Today.Year.ToString()
        ' Joins year, month and day, in that order, into one digit string after day and month pass
        ' through ZeroAdded. The insert below converts that string with style 103.
        created_date = userKeyYear & userKeyMonth & userKeyDay


        ' Single quotes in the name are doubled so the name stays inside the SQL string literal. A
        ' returned id of 0 is treated as no matching user.
        Dim ID As Integer = CurrentInstance.RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name = '" + Replace(mykey(0), "'", "''") + "';", DatabaseConnectionString)


        If (ID <> 0) Then

            My.Settings.UserID = CurrentInstance.RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name = '" + Replace(mykey(0), "'", "''") + "';", DatabaseConnectionString)
            My.Settings.UserName = mykey(0)

        Else

            ' After the insert, the same lookup reads back the id the database assigned to the new
            ' row.
            CurrentInstance.RunDB("insert into [norriria].[dbo].[user_detail] (user_name, created_date, password) values ('" + Replace(mykey(0), "'", "''") + "',convert(date,'" + created_date + "',103), 'test');", DatabaseConnectionString)
            My.Settings.UserID = CurrentInstance.RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name = '" + Replace(mykey(0), "'", "''") + "';", DatabaseConnectionString)
            My.Settings.UserName = mykey(0)

        End If

        ' Saving persists UserID and UserName, so later handlers and sessions can filter by them.
        My.Settings.Save()

    End Sub
    ''' <summary>
    ''' Needs a single blank cell because the portfolio list is written starting from the selection.
    ''' The user id is refreshed before the query so the list matches the current license holder.
    ''' </summary>
    Private Sub List_My_Portfolios_Click(sender As Object)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If OnlyOneSelectedBlank() = False Then
            MsgBox("Please select only one cell. And a cell which is blank.")
            Return
        End If
        SaveorcreateUserID("")

        Dim sMyQuery As String = "select p.portfolio_name as [Portfolio Name] from norriria.dbo.p_user_portfolio_detail as p where user_id='" & My.Settings.UserID & "';"

        Dim dt As DataTable
        ' False is passed with plain query text here. The transaction listing passes True with a
        ' procedure name and a parameter array.
        dt = ReturnDBDataTable(sMyQuery, False, Nothing, "")

        ' A result_location other than 1 or 2 writes nothing.
        If My.Settings.result_location = 1 Then put_table_in_existing_sheet((dt), True)

        If My.Settings.result_location = 2 Then put_table_in_new_sheet(dt, True)

    End Sub

    ''' <summary>
    ''' Writes only the cell values, without column headers, starting at the selected cell of a
    ''' freshly added sheet. Sheets.Add activates the new sheet, so the Selection offsets refer to
    ''' that sheet.
    ''' </summary>
    Public Sub put_table_in_new_sheet(dt As DataTable, Optional convert_eupoch As Boolean = True)

        Dim rowlimit, collimit As Integer

        If dt Is Nothing Then
            Logging.LogMessageToFile(New Exception(
                "put_table_in_new_sheet: DataTable is Nothing (database unreachable); no data to write."), Nothing)
            Return
        End If

        rowlimit = dt.Rows.Count
        collimit = dt.Columns.Count

        ExcelApp.Sheets.Add()

        For i = 0 To rowlimit - 1
            For j = 0 To collimit - 1

                ' A value that is numeric and exactly ten characters long is passed to
                ' UnixTimestampToDateTime. For example, 1234567890 is converted, while 123456789
                ' (nine digits) or "-123456789" (ten characters) follow the numeric test as
                ' written. The plain And evaluates both tests for every cell.
                If (Len(dt.Rows(i).Item(j)) = 10 And IsNumeric(dt.Rows(i).Item(j))) And convert_eupoch Then

                    ExcelApp.Selection.offset(i, j).value = XLLModule1.XLLContainer.UnixTimestampToDateTime(dt.Rows(i).Item(j))
                Else

                    ExcelApp.Selection.offset(i, j).value = dt.Rows(i).Item(j)
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Writes column names one row below the active cell and the data from two rows below it.
    ''' Values in a column whose name contains "time" are converted through DataSeller.datetimevalue
    ''' from their text.
    ''' </summary>
    Public Sub put_table_in_new_sheet_new(dt As DataTable)

        Try
            ' 1000 marks that no column has been chosen yet. It only matches a real column if the
            ' table has more than 1000 columns.
            Dim time_column As Integer = 1000

            ' A table with no rows, or one with no columns, writes nothing.
            If dt?.Rows?.Count < 1 OrElse dt?.Columns?.Count < 1 Then Return

            For j As Integer = 0 To dt.Columns.Count - 1
                ' Contains is case-sensitive, so "Time" does not match. If several names match,
                ' the last one wins.
                If dt.Columns(j).ColumnName.Contains("time") Then
                    time_column = j
                End If
                CurrentInstance.ExcelApp.ActiveCell.Offset(1, j).Value = dt.Columns(j).ColumnName

            Next
            For i = 0 To dt.Rows.Count - 1
                For j = 0 To dt.Columns.Count - 1
                    If j = time_column Then

                        CurrentInstance.ExcelApp.ActiveCell.Offset(i + 2, j).Value = DataSeller.datetimevalue(dt.Rows(i).Item(j).ToString)
                    Else
                        CurrentInstance.ExcelApp.ActiveCell.Offset(i + 2, j).Value = dt.Rows(i).Item(j)
                    End If

                Next
            Next
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Writes headers along the selection's row, starting one column to the right, and writes the
    ''' data beneath them. Every cell is shifted one column right, and data rows are shifted one row
    ''' down.
    ''' </summary>
    Public Sub put_table_in_existing_sheet(dt As DataTable, Optional convert_eupoch As Boolean = True)

        Try
            Dim rowlimit, collimit As Integer

            Dim column(dt.Columns.Count) As String
            Dim ind As Integer = 0
            Dim lastcolumn As Integer
            rowlimit = dt.Rows.Count
            collimit = dt.Columns.Count
            ''print column names
            ind = 0

            For Each dc As DataColumn In dt.Columns

                ExcelApp.Selection.offset(0, ind + 1).value = dc.ColumnName
                ind = ind + 1
            Next
            ' Starting at XFD, the last column of the sheet, and moving left with End(xlToLeft)
            ' finds the rightmost non-empty cell in the selection's row. Once the headers are
            ' written, that is at least the last header.
            lastcolumn = ((CType(ExcelApp.ActiveWorkbook, Microsoft.Office.Interop.Excel._Workbook)).ActiveSheet.Range("XFD" & ExcelApp.Selection.row()).End(Microsoft.Office.Interop.Excel.XlDirection.xlToLeft)).column()
            ' Resize treats lastcolumn as a count from the selection's column. With the selection
            ' in column B and the last header in E (5), columns B through F are autofitted.
            ExcelApp.Selection.EntireColumn.Resize(, lastcolumn).AutoFit()


            ''fill the table with content from the database
            With ExcelApp.Range(ExcelApp.Selection.offset(0, 1), ExcelApp.Cells(ExcelApp.Selection.row(), lastcolumn)).Interior
                ' Shades the header cells from one right of the selection to the cell at absolute
                ' column lastcolumn.
                .Color = 13434879
            End With
            For i = 0 To rowlimit - 1
                For j = 0 To collimit - 1

                    ' Applies the same ten-character numeric timestamp test as
                    ' put_table_in_new_sheet.
                    If (Len(dt.Rows(i).Item(j)) = 10 And IsNumeric(dt.Rows(i).Item(j))) And convert_eupoch Then
                        ExcelApp.Selection.offset(i + 1, j + 1).value = XLLModule1.XLLContainer.UnixTimestampToDateTime(dt.Rows(i).Item(j))
                    Else
                        ExcelApp.Selection.offset(i + 1, j + 1).value = dt.Rows(i).Item(j)
                    End If

                Next
            Next
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
        End Try

    End Sub


    Public Function Portfolio_Exists(ByVal portfolio_name As String) As Boolean
        ''check if portfolio name is there
        Dim sSQL As String
        ' Uses "Limit 1" against the local database, unlike the "top 1" queries on norriria. An
        ' empty result means no portfolio of that name, for any user.
        sSQL = "Select portfolio_name from p_user_portfolio_detail where portfolio_name='" & Replace(portfolio_name, "'", "''") & "' Limit 1;"
        If RunDBReturnValue_local(sSQL, "") = "" Then Return False
        Return True
    End Function
    ''' <summary>
    ''' True when norriria.dbo.ticker_detail has a row for the symbol. An empty returned value
    ''' counts as absent.
    ''' </summary>
    Public Function Symbol_Exists_for_portfolios(ByVal symbol As String) As Boolean
        Dim sSQL As String
        sSQL = "Select top 1 ticker_symbol from norriria.dbo.ticker_detail where ticker_symbol='" & Replace(symbol, "'", "''") & "';"
        If RunDBReturnValue(sSQL, "") = "" Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Finds the first portfolio id with this name, with no user filter, and then checks for any
    ''' transaction under that id. If the name is not found, the second query searches for the id
    ''' ''. With no declared return type, the Boolean comes back as Object.
    ''' </summary>
    Public Function Portfolio_Has_Transactions(ByVal portfolio_name As String)
        Dim sSQL As String

        Dim userportfolioid As String = ""

        sSQL = "Select user_portfolio_id from p_user_portfolio_detail where portfolio_name='" & Replace(portfolio_name, "'", "''") & "' Limit 1;"
        userportfolioid = RunDBReturnValue_local(sSQL, "")

        sSQL = "Select ticker_symbol from p_transaction_detail where user_portfolio_id ='" & Replace(userportfolioid, "'", "''") & "' Limit 1;"

        If RunDBReturnValue_local(sSQL, "") = "" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' True only when NumberOfUniqueSymbols reports exactly one entry for the cleaned selection
    ''' text. The "+" argument is passed as its delimiter.
    ''' </summary>
    Public Function OnlyOneSelected() As Boolean
        Dim sSelections As String
        sSelections = CleanListOfSelection()
        Dim numbersymbols As Integer = genericitems.NumberOfUniqueSymbols(sSelections, "+")
        If numbersymbols = 1 Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Both conditions must hold: every selected cell is empty, and exactly one cell is selected. A
    ''' multi-cell blank selection fails on the count. The loop stops at the first cell with
    ''' content.
    ''' </summary>
    Public Function OnlyOneSelectedBlank() As Boolean

        Dim result As Boolean = True

        For Each cell In ExcelApp.Selection
            If CStr(cell.value) <> "" Then
                result = False
                Exit For
            End If
        Next
        If ExcelApp.Selection.Count <> 1 Then
            result = False
        End If

        Return result

    End Function

    ''' <summary>
    ''' Deletes the portfolio named in the selected cell. It requires the license, a single-cell
    ''' selection, an existing name, and no transactions under that name. The checks run in that
    ''' order, and each failure returns with a message.
    ''' </summary>
    Private Sub AdxCommandBarButton1_Click(ByVal sender As System.Object)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If

        If OnlyOneSelected() = False Then
            MsgBox("Please select only one cell. The cell must have a valid portfolio name and it should not be blank.")
            Return
        End If
        Try


            If Portfolio_Exists(ExcelApp.Selection.Value) = False Then
                MsgBox("Portfolio name not valid.", vbSystemModal, "NorriRia")
                Return
            End If

            If Portfolio_Has_Transactions(ExcelApp.Selection.Value) = True Then
                MsgBox(" Portfolio has transactions, please delete them first")
                Return
            End If

            Dim sSQL As String
            ' The subquery limits the delete to rows of the user whose name is in
            ' My.Settings.UserName. The existence check above matches the name for any user.
            sSQL = "delete from p_user_portfolio_detail where portfolio_name='" & Replace(ExcelApp.Selection.Value, "'", "''") &
                "' and user_id =(select user_id from user_detail where user_name='" & Replace(My.Settings.UserName, "'", "''") & "' );"

            RunDB(sSQL, "")
            MsgBox("Deleted " &
                    ExcelApp.Selection.Value
                    )
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox("Could not delete portfolio. " & ex.Message, vbSystemModal, "NorriRia")
        End Try
    End Sub

    ''' <summary>
    ''' Renames the portfolio named in the selected cell to a name typed by the user. The outer Try
    ''' ends without logging, while the inner Try logs and reports failures from the input and
    ''' update steps.
    ''' </summary>
    Private Sub update_portfolios_Click(ByVal sender As System.Object)


        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If
        Try

            If OnlyOneSelected() = False Then
                MsgBox("Please select only one cell with a valid portfolio name that you wish to rename.", vbSystemModal, "NorriRia")
                Return
            End If


            If Portfolio_Exists(ExcelApp.Selection.Value) = False Then
                MsgBox("This portfolio does not exist.", vbSystemModal, "NorriRia")
                Return
            End If
            Try


                Dim newname As String
                newname = InputBox("Please give new name.", "NorriRia")
                ' Cancel returns "" and is rejected here, as is any name that is entirely numeric.
                If newname = "" Or IsNumeric(newname) Then
                    MsgBox("Can not rename portfolio to a blank or a only numeric value.")
                    Return
                End If

                Dim sSQL
                ' The description is set to an empty string in the same update, along with the new
                ' name.
                sSQL = "update p_user_portfolio_detail  set portfolio_name='" & Replace(newname, "'", "''") & "',description='" & ""           ''portfoliodescription
                ' Rows are matched by both the current user name and the old name, which is taken
                ' from the selected cell.
                sSQL = sSQL & "' where  user_id =(select user_id from user_detail where user_name='" & Replace(My.Settings.UserName, "'", "''") & "' )  and portfolio_name='" & Replace(ExcelApp.Selection.Value, "'", "''") & "';"        ''oldname



                RunDB(sSQL, "")

                ' The selected cell still holds the old name, because the update does not change
                ' the sheet.
                MsgBox("Renamed portfolio " & ExcelApp.Selection.Value & " to " & newname)

            Catch ex As Exception
                Logging.LogMessageToFile(ex, Nothing)
                MsgBox("Could not rename portfolio. " & ex.Message, vbSystemModal, "NorriRia")
            End Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lists transactions for the portfolio named in the selected cell by calling the stored
    ''' procedure list_transactions_by_user_portfolio. The procedure receives the portfolio name and
    ''' the saved user name.
    ''' </summary>
    Private Sub list_transactions_Click(ByVal sender As System.Object)

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Return
        End If


        If OnlyOneSelected() = False Then
            MsgBox("Please select only one cell with a valid portfolio for which you want to list transactions", vbSystemModal, "NorriRia")
            Return
        End If

        If ExcelApp.Selection.value = "" Then
            MsgBox("select the cell with valid portfolio name", vbSystemModal, "NorriRia")
            Return

        End If

        ' Each column of the array describes one parameter: row 0 holds its name, row 1 its value,
        ' and row 2 the code 12. Because the array is String, the code is stored as the text "12".
        Dim myParameters(2, 1) As String

        myParameters(0, 0) = "@portfolio_name"
        myParameters(1, 0) = ExcelApp.Selection.value
        myParameters(2, 0) = 12


        myParameters(0, 1) = "@user_name"
        myParameters(1, 1) = My.Settings.UserName
        myParameters(2, 1) = 12


        Dim dt As DataTable

        dt = ReturnDBDataTable("list_transactions_by_user_portfolio", True, myParameters, "")
        ' Uses the same result_location dispatch as the portfolio list, and converts ten-character
        ' numeric values as timestamps.
        If My.Settings.result_location = 1 Then put_table_in_existing_sheet((dt), True)

        If My.Settings.result_location = 2 Then put_table_in_new_sheet(dt, True)


    End Sub


End Class

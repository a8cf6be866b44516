' Handles ribbon and timer actions for an Excel add-in: bulk-inserting portfolio transactions from
' a worksheet selection into a database, switching quote streaming and the one- or five-minute
' auto-refresh timers, and caching fundamentals replies as text files. Most ribbon handlers check
' the licence first and stop with an error box when it fails. Each auto-refresh path ends in
' RefreshAll, and timer and streaming errors are logged instead of raised. The shared folder
' helpers create their directories under the common application data folder on first use, so
' callers can write there directly. OHLCDoubleData turns a worksheet range or a passed array into
' a zero-based two-dimensional Double array.
Imports System.Globalization
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports AddinExpress.XL
Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Private Sub add_multiple_transactions_Click(ByVal sender As System.Object)

            Dim day As String = ZeroAdded(Date.Today.Day.ToString)
            Dim month As String = ZeroAdded(Date.Today.Month.ToString)
            Dim year As String = (Date.Today.Year.ToString)

            ' Date digits are joined year first, and the result is used for both created_date and
            ' updated_date of every inserted row.
            Dim formatted_datestring As String
            formatted_datestring = year & month & day
            If IsLicenseNotValid(SubscribedLicenseType.Type3) Then
                ShowErrorMessageBox()
                Exit Sub
            End If
            Dim items_added As String
            Try
                If OnlyOneSelectedBlank() Then
                    MsgBox("Please select cells with Portfolio Names column as per the Add Multiple Transactions template. ", MsgBoxStyle.SystemModal, "NorriRia")
                    Exit Sub
                End If

                ' A selection that spans more than one column ends the handler silently, because
                ' each selected cell is treated as the portfolio-name column of its own row.
                If (ExcelApp.Selection.Columns.count <> 1) Then
                    Exit Sub
                End If
                Dim validate As Boolean
                validate = True
                ' This first pass requires every selected cell to be non-blank before any row is
                ' inserted. One blank cell means nothing is attempted.
                For Each c In ExcelApp.Selection
                    If c.value = "" Then
                        validate = False
                        Exit For
                    End If
                Next
8:              If validate Then
                    items_added = ""
                    For Each cell In ExcelApp.Selection

                        ' A row that fails validation is reported and marked, and the loop goes on
                        ' with the next cell instead of stopping.
                        If Not ValidateTransactionRow(cell.Row, cell.Column) Then
                            MsgBox("Could not add row number " & cell.row & " because some data does not seem to be valid. Please check the highlighted cells.")
                            cell.interior.colorindex = 45
                        Else

                            If (Portfolio_Exists(cell.value)) Then


                                ' The user id is looked up again for each row and feeds the
                                ' portfolio subquery, so a portfolio is only matched for the
                                ' current user name.
                                Dim userid As Integer = RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name='" & Replace(My.Settings.UserName, "'", "''") & "';", "")
                                Dim sqlstmt As String
                                Dim price As String = Nothing
                                Dim commission As String = Nothing
                                Dim tax As String = Nothing
                                Dim amount As String = Nothing
                                Dim quantity As String = Nothing

                                ' Columns are read relative to the portfolio cell: +1 ticker, +2
                                ' transaction type, +3 price, +4 commission, +5 tax, +6 quantity,
                                ' +7 transaction date, +8 currency, +9 amount. Any non-numeric
                                ' amount field skips the row and marks it, because AndAlso stops
                                ' at the first failure.
                                If FormatSqlNumber(cell.offset(0, 3).value, price) AndAlso
                                   FormatSqlNumber(cell.Offset(0, 4).value, commission) AndAlso
                                   FormatSqlNumber(cell.Offset(0, 5).value, tax) AndAlso
                                   FormatSqlNumber(cell.Offset(0, 9).value, amount) AndAlso
                                   FormatSqlNumber(cell.Offset(0, 6).value, quantity) Then
                                    sqlstmt = "INSERT INTO p_transaction_detail (user_portfolio_id, currency_id, transaction_type_id, ticker_symbol, buyorsellprice,commission, tax, amount, created_date, updated_date, quantity, transaction_date) values ((select user_portfolio_id from norriria.dbo.p_user_portfolio_detail where portfolio_name='" & Replace(CStr(cell.value), "'", "''") & "' and user_id='" & userid & "') ,(select currency_id from norriria.dbo.currency_detail where base_currency='" & Replace(CStr(cell.Offset(0, 8).value), "'", "''") & "'), (select transaction_type_id from norriria.dbo.p_transaction_type_detail where transaction_type='" & Replace(CStr(cell.offset(0, 2).value), "'", "''") & "') ,'" & Replace(CStr(cell.Offset(0, 1).value), "'", "''") & "'," & price & "," & commission & "," & tax & "," & amount & ", convert(date,'" & formatted_datestring & "',103), convert(date,'" & formatted_datestring & "',103)," & quantity & ", convert(date,'" & Replace(CStr(cell.offset(0, 7).value), "'", "''") & "',101));"
                                    ' Only a return value of 1 counts as success. Colour index 35
                                    ' marks inserted rows, which the closing message calls green,
                                    ' and 45 marks every kind of failure.
                                    If (CurrentInstance.RunDBandReturnSuccess(sqlstmt, "")) = 1 Then
                                        cell.interior.colorindex = 35
                                    Else
                                        cell.interior.colorindex = 45
                                    End If
                                Else
                                    cell.interior.colorindex = 45
                                End If
                            Else
                                cell.interior.colorindex = 45
                            End If
                        End If
9:
                    Next
                    MsgBox("Items marked in Green were added.", MsgBoxStyle.SystemModal, "NorriRia")
                Else
                    MsgBox("Looks like not all cells have appropriate values to add transactions. Please check your inputs and try again.", MsgBoxStyle.SystemModal, "NorriRia")
                End If


            Catch ex As Exception
                ' An exception ends the whole loop. Rows inserted before it stay in the database
                ' and keep their marking.
                MsgBox("Please check the the data you supplied and try again.", MsgBoxStyle.SystemModal, "NorriRia")
            End Try

    End Sub


    ''' <summary>
    ''' Gives numeric text that SQL can read, whatever the user's locale. The cell value is parsed
    ''' with the current culture and written back with the invariant culture in round-trip form. For
    ''' example, "12,5" under a comma-decimal culture becomes 12.5, which is written as "12.5".
    ''' Nothing, non-numeric values, NaN and infinities return False, and text is left unchanged.
    ''' </summary>
    Private Shared Function FormatSqlNumber(ByVal value As Object, ByRef text As String) As Boolean
        If value Is Nothing OrElse Not IsNumeric(value) Then Return False
        Dim number As Double = Convert.ToDouble(value, CultureInfo.CurrentCulture)
        If Double.IsNaN(number) OrElse Double.IsInfinity(number) Then Return False
        text = number.ToString("R", CultureInfo.InvariantCulture)
        Return True
    End Function

    Private Sub StreamCheckBox_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles StreamEnableCheckBox.OnClick
        ' The checkbox is disabled while streaming starts or stops. Finally turns it back on, even
        ' when the licence check exits early.
        Me.StreamEnableCheckBox.Enabled = False
        Try
            If IsLicenseNotValid(SubscribedLicenseType.Type1) Then
                ShowErrorMessageBox()
                Exit Sub
            End If
            If StreamEnableCheckBox.Pressed Then
                publicvars.QuoteMedia.StartStreaming()
                ' After streaming starts, a full refresh runs at once so cells do not wait for the
                ' next update.
                RefreshAll(Nothing, Nothing, True)
            Else
                publicvars.QuoteMedia.StopStreaming()
            End If
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        Finally
            Me.StreamEnableCheckBox.Enabled = True
        End Try
    End Sub

    Private Sub AutoRefresh1CheckBox_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AutoRefreshMinuteCheckBox.OnClick
        If IsLicenseNotValid(SubscribedLicenseType.Type1) Then
            ShowErrorMessageBox()
            Exit Sub
        End If
        SetAutoRefreshTimers()
    End Sub

    Private Sub AutoRefresh5CheckBox_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AutoRefreshFiveMinutesCheckBox.OnClick
        If IsLicenseNotValid(SubscribedLicenseType.Type1) Then
            ShowErrorMessageBox()
            Exit Sub
        End If
        SetAutoRefreshTimers()
    End Sub

    Private Sub SetAutoRefreshTimers()
        ' The one-minute box wins when both are pressed, so at most one timer runs. When neither
        ' is pressed, both are stopped.
        If AutoRefreshMinuteCheckBox.Pressed Then
            AutoRefresh1Timer.Start()
            AutoRefresh5Timer.Stop()
        ElseIf AutoRefreshFiveMinutesCheckBox.Pressed Then
            AutoRefresh1Timer.Stop()
            AutoRefresh5Timer.Start()
        Else
            AutoRefresh1Timer.Stop()
            AutoRefresh5Timer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' OpenOrCreate means an absent file is created rather than reported. Only an IOException
    ''' counts as in use, and other exceptions, such as access denial, go to the caller.
    ''' </summary>
    Public Shared Function FileInUse(ByVal path As String) As Boolean
        Try
            Using file As New System.IO.FileStream(path, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                Return False
            End Using
        Catch ex As System.IO.IOException
            Return True
        End Try
    End Function

    Private Sub AdxRibbonButton10_OnClick1(sender As Object, control As IRibbonControl, pressed As Boolean) Handles AdxRibbonButton10.OnClick, AdxRibbonSplitButton9.OnClick
        If IsLicenseNotValid(SubscribedLicenseType.Type1) Then
            ShowErrorMessageBox()
            Exit Sub
        End If
        ' Each click opens a new non-modal form instance.
        Dim add_symb As New frm_add_symbols
        add_symb.Show()
    End Sub

    Public Shared Function GetTempFolder() As String
        Dim folderexists As Boolean
        ' The folder is created when missing, so the returned path always exists unless creation
        ' throws.
        folderexists = System.IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia")
        If Not folderexists Then
            System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia")
        End If
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia"

    End Function
    Public Shared Function GetTempFolderFundamentals() As String
        Dim folderexists As Boolean
        ' CreateDirectory also builds the missing parent folder, so this works without calling
        ' GetTempFolder first.
        folderexists = System.IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals")
        If Not folderexists Then
            System.IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals")
        End If
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia\Fundamentals"

    End Function

    Private Sub AutoRefresh1Timer_Tick(sender As System.Object, e As System.EventArgs) Handles AutoRefresh1Timer.Tick
        Try
            ' Errors are logged so a failing refresh does not raise out of the timer's Tick event.
            RefreshAll(Nothing, Nothing, True)
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    Public Sub RefreshNow1()
        Try
            RefreshAllVBA()
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try
    End Sub


    Public Sub RebuildExcel()
        Try
            ' CalculateFull recalculates every formula in all open workbooks, not only the cells
            ' marked dirty.
            ExcelApp.CalculateFull()
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try
    End Sub
    Public Sub LoadFundamentals(ByVal symbol As String)
        Try
            Using client As New System.Net.WebClient
            Dim api As String
            Dim temppath As String = ""
            ' Each symbol's reply is cached as its own text file named after the symbol.
            temppath = GetTempFolderFundamentals() & "\" & symbol & ".txt"
            Try
                api = XLLContainer.WebClientAlternative_string(mainurlforapisetting & "sf_data_all/" & symbol, True, False)
                ' An empty reply, "Refreshing" or "NA" leaves any earlier cached file as it is.
                If String.IsNullOrEmpty(api) OrElse api = "Refreshing" OrElse api = "NA" Then Exit Sub

                Try
                    ' Truncating first and then opening in append mode together replace the file
                    ' with the new reply. Write failures are logged.
                    System.IO.File.WriteAllText(temppath, String.Empty)
                    Dim file As IO.StreamWriter
                    file = My.Computer.FileSystem.OpenTextFileWriter(temppath, True)
                    file.WriteLine(api)
                    file.Close()
                    file.Dispose()
                Catch ex As Exception
                    LogMessageToFile(ex, Nothing)
                End Try

            Catch ex As Exception
                LogMessageToFile(ex, Nothing)
            End Try
            End Using
        Catch ex As Exception
        End Try

    End Sub
    Private Sub AutoRefresh5Timer_Tick(sender As Object, e As EventArgs) Handles AutoRefresh5Timer.Tick
        Try
            RefreshAll(Nothing, Nothing, True)
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
        End Try
    End Sub

    Private Sub AdxRibbonButton16_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean)
        MsgBox("Upcoming Feature!!!")
    End Sub

    Private Sub AdxRibbonButton14_OnClick1(sender As Object, control As IRibbonControl, pressed As Boolean)
    End Sub

    Public Function OHLCDoubleData(Optional ByVal data As Object = Nothing, Optional ByVal calling_from_function As Boolean = False) As Array

        Dim rng As Object

        If Not calling_from_function Then
            If My.Settings.MultiMode Then
                rng = ExcelApp.Sheets(My.Settings.DataSheetName).Range(My.Settings.OHLCDataRange)
            Else
                ' InputBox type 8 makes Excel return a range reference, not text.
                rng = ExcelApp.InputBox("Select values. Open, High, Low, Close in the same sequence.", "NorriRia", , , , , , 8)
                If InputCheckOHLC(rng) = False Then Throw New Exception("Incorrect inputs, try again.")
            End If
            ' A multi-cell range's Value is a one-based two-dimensional array. Subtracting 1 from
            ' each upper bound gives a zero-based array of the same size: for example, 3 rows by 4
            ' columns gives data_arr(2, 3), which holds 12 elements.
            rng = rng.Value
            Dim data_arr(rng.GetUpperBound(0) - 1, rng.GetUpperBound(1) - 1) As Double
            ' Array.Copy copies in row-major order over the total length, and each element must be
            ' a boxed Double for the copy to work.
            Array.Copy(rng, data_arr, rng.Length)
            Return data_arr
        Else
            ' Here the upper bounds are used without subtracting 1, so the size matches a
            ' zero-based input array.
            Dim data_arr(data.GetUpperBound(0), data.GetUpperBound(1)) As Double
            Array.Copy(data, data_arr, data.Length)
            Return data_arr
        End If


    End Function
End Class

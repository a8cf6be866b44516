Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports NorriRia.Forms
Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions
Imports NorriRia.Common
Imports NorriRia.Common.GroupCalls

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Both technical-indicator buttons follow the same sequence: a Type2 licence check, then
    ''' SetupEnvForSingle, then PlaceTechResults with the computed result and the button's caption.
    ''' Any exception from the setup or the computation is reduced to a single generic message box,
    ''' so the real error is not shown or logged here.
    ''' </summary>
    Private Sub AdxRibbonButton46_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton46.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        ' DirectCast throws if the event is raised by something other than an ADXRibbonButton; the
        ' cast sits outside the Try, so that failure is not caught by the message box below.
        Dim btn As AddinExpress.MSO.ADXRibbonButton = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()

            PlaceTechResults(NATR(), 1, btn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try

    End Sub

    Private Sub AdxRibbonButton47_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonButton47.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type2) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim btn As AddinExpress.MSO.ADXRibbonButton = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        Try
            SetupEnvForSingle()


            ' Same call as the previous handler, but it passes TRANGE() instead of NATR(); the
            ' constant 1 and the two empty strings are identical in both handlers.
            PlaceTechResults(TRANGE(), 1, btn.Caption, "", "")
        Catch ex As Exception
            MsgBox("Possibly wrong inputs, try again.", MsgBoxStyle.SystemModal, "NorriRia")
        End Try
    End Sub


    ''' <summary>
    ''' Charting needs only a Type1 licence, and it refuses to open the chart form when the
    ''' selection holds no non-blank value.
    ''' </summary>
    Private Sub LinePlot_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles LinePlot.OnClick
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type1) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        If nothingselected() Then
            ' Answering Yes opens the charting help page in the system's default handler; either
            ' answer then exits without opening the form.
            If System.Windows.Forms.MessageBox.Show("Select a series with data to make this chart, To learn more on this topic click Yes.", "NorriRia", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Call Process.Start("http://help.example/knowledgebase/charting/")
            End If

            Exit Sub
        End If

        Dim btn As AddinExpress.MSO.ADXRibbonButton = DirectCast(sender, AddinExpress.MSO.ADXRibbonButton)
        ' The caption is kept in the shared CallingButtonCaption field before the form is created,
        ' so it is already set when frm_line_chart is constructed and shown.
        CallingButtonCaption = btn.Caption

        Dim frm As New frm_line_chart()
        frm.Show()
    End Sub


    ''' <summary>
    ''' Returns True only when every cell in the Excel selection is Nothing or converts to an empty
    ''' string. For example, a three-cell selection holding "", Nothing and 5 returns False at the
    ''' third cell. Any exception while enumerating the selection also yields False, so callers then
    ''' carry on as if data were selected.
    ''' </summary>
    Public Function nothingselected() As Boolean
        Dim ret As Boolean
        Try
            ret = True

            For Each var In ExcelApp.Selection
                If var.value IsNot Nothing AndAlso var.value.ToString <> "" Then
                    ret = False
                    Exit For
                End If
            Next

        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Creates a named portfolio row for the current user from the active cell. The cell's value is
    ''' the name and the cell to its right is the description. The checks run in order: licence,
    ''' single selection, name value, user settings saved, duplicate name, then the insert, then a
    ''' read-back count to confirm the row exists.
    ''' </summary>
    Private Sub NewPortfolio_Click(ByVal sender As Object)

        Dim day1 As String
        Dim mon1 As String
        Dim yr1 As String
        Dim today1 As String
        day1 = ZeroAdded(Date.Today.Day.ToString)
        mon1 = ZeroAdded(Date.Today.Month.ToString)
        yr1 = Date.Today.Year.ToString
        ' The date string is built as year followed by month followed by day. It is used for both
        ' created_date and updated_date in the insert.
        today1 = yr1 & mon1 & day1

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If


        If Not OnlyOneSelected() Then
            MsgBox("Please select only one cell with the Portfolio Name and continue. And also the portfolio name can not be a numeric value or a blank cell")
            Exit Sub

        End If

        Try

            ' Reading Selection.value as a String can throw, for example on a multi-cell array or
            ' an error value. The Catch branch handles that case by reporting a blank cell when it
            ' can, and exits in every case.
            If Not IsAlphaNum(ExcelApp.Selection.value) Then
                MsgBox("The value needs to be alpha numeric")
                Exit Sub

            End If
        Catch ex As Exception

            Try

                If ExcelApp.Selection.Value = "" Then
                    MsgBox("Looks like selected cell/s has is blank. Please populate the cell with a text value and then try again.", vbSystemModal, "NorriRia")
                    Exit Sub
                End If
            Catch ex1 As Exception
                MsgBox(ex1.Message)
            End Try
            Exit Sub

        End Try


        ' The user ID is saved or created and the settings persisted before any database lookup,
        ' so the user_name query below sees the current My.Settings.UserName.
        SaveorcreateUserID("")
        My.Settings.Save()
        ' Portfolio_Exists is consulted before inserting, so a name already held by this user
        ' stops the flow with a warning.
        If Portfolio_Exists(ExcelApp.Selection.Value) Then
            MsgBox("You already have a portfolio with this name.", MsgBoxStyle.Exclamation, "NorriRia")
            Exit Sub

        End If
        Try
            If ExcelApp.Selection.count > 1 Then
                MsgBox("Select only one cell which has the name of your portfolio.")
                Exit Sub

            End If


            If ExcelApp.Selection.Value = "" Then
                MsgBox("Please select the cell with the portfolio name, this cell appears to have no value")
                Exit Sub

            End If


            Dim user_id As Integer
            Dim query As String
            ' Single quotes in the user name are doubled so the value stays inside its SQL string
            ' literal. RunDBScalarInt returns 0 when the lookup fails or finds nothing, which is
            ' why 0 is treated as "user not found".
            user_id = RunDBScalarInt("select top 1 user_id from norriria.dbo.user_detail where user_name='" & Replace(My.Settings.UserName, "'", "''") & "';")
            If user_id = 0 Then
                MsgBox("Could not find your user details, the portfolio was not created.", MsgBoxStyle.Exclamation, "NorriRia")
                Exit Sub
            End If
            ' The name comes from the selected cell and the description from the adjacent cell,
            ' Offset(0, 1). Each is passed through CStr and has its quotes doubled before being
            ' placed in the VALUES list.
            query = "INSERT INTO p_user_portfolio_detail(user_id, portfolio_name, description, created_date, updated_date) VALUES (" & user_id & ",'" & Replace(CStr(ExcelApp.Selection.Value), "'", "''") & "','" & Replace(CStr(ExcelApp.Selection.Offset(0, 1).value), "'", "''") & "', convert(date,'" & today1 & "',103), convert(date,'" & today1 & "',103));"
            RunDB(query)
            ' RunDB swallows its own errors and returns nothing, so success is confirmed by
            ' counting rows with this name and user afterwards. countPortfolio also returns 0 on a
            ' failed call, so a network error reads as "could not be added".
            If countPortfolio(ExcelApp.Selection.Value, user_id) = 0 Then
                MsgBox("The portfolio could not be added, please try again.", MsgBoxStyle.Exclamation, "NorriRia")
                Exit Sub
            End If
            MsgBox("Added new portfolio " & ExcelApp.Selection.Value, vbSystemModal)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "NorriRia")
        End Try


    End Sub

    Function IsAlphaNum(ByVal strInputText As String) As Boolean

        Dim IsNumeric As Boolean = False

        If Regex.IsMatch(strInputText, "^[a-zA-Z0-9]+$") Then
            IsNumeric = True
        Else
            IsNumeric = True
        End If

        Return IsNumeric

    End Function

    ''' <summary>
    ''' Counts rows in p_user_portfolio_detail that match both the portfolio name and the user ID.
    ''' It goes through RunDBScalarInt, so a failed request returns 0 rather than throwing.
    ''' </summary>
    Public Function countPortfolio(portfolion_name As String, user_id As Integer) As Integer
        Try
            Dim query As String = "select count(p.portfolio_name) from p_user_portfolio_detail as p where p.portfolio_name='" & Replace(portfolion_name, "'", "''") & "' and p.user_id=" & user_id
            Return RunDBScalarInt(query)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Sends the encoded query as a path segment to the RunDBReturnValue endpoint under
    ''' mainurlforapisetting and returns the response text unchanged. Any exception is logged and
    ''' converted to String.Empty, so callers cannot tell an empty result from a failure.
    ''' </summary>
    Function RunDBReturnValue(ByVal Query As String, Optional connectionString As String = "") As String
        Dim result As String
        Try

            Dim api_url As String = mainurlforapisetting

            Query = EncodedQuery(Query)

            result = GroupCalls.FetchControlPlane(api_url + "RunDBReturnValue/" + Query + "/")
            Return result
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' This is the write path through the API. The encoded query is appended after "RunDB/" with no
    ''' trailing slash, unlike the read endpoints. ClearControlPlaneMemo runs only when
    ''' FetchControlPlaneWrite returns without throwing; on an exception it is skipped and the error
    ''' is only logged.
    ''' </summary>
    Public Sub RunDB(ByVal Query As String, Optional connectionString As String = "")
        Try
            Query = EncodedQuery(Query)

            Dim api_url As String = mainurlforapisetting

            GroupCalls.FetchControlPlaneWrite(api_url + "RunDB/" + Query)

            ClearControlPlaneMemo()
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Each URL-sensitive SQL character is replaced with a text token before percent-encoding, so
    ''' the query can travel as one path segment. For example, select 'a'; becomes
    ''' selectQspaceQsingleQuoteaQsingleQuoteQsemiColon, and EscapeDataString then leaves it
    ''' unchanged because only letters remain. The endpoints receiving it must reverse these same
    ''' token replacements.
    ''' </summary>
    Public Function EncodedQuery(ByVal query As String)
        query = Replace(query, "/", "norriRia")
        query = Replace(query, "'", "QsingleQuote")
        query = Replace(query, " ", "Qspace")
        query = Replace(query, ";", "QsemiColon")
        query = Replace(query, "(", "QstartBracket")
        query = Replace(query, ")", "QendBracket")
        query = Replace(query, "@", "QatSign")
        Return Uri.EscapeDataString(query)
    End Function

    ''' <summary>
    ''' Int() applied to the string response relies on Visual Basic converting that text to a
    ''' number. A conversion failure or a request failure is logged and Exit Function returns the
    ''' Integer default of 0.
    ''' </summary>
    Public Function RunDBScalarInt(ByVal Query As String, Optional connectionString As String = "") As Integer
        Try

            Dim api_url As String = mainurlforapisetting

            Query = EncodedQuery(Query)

            Return Int(GroupCalls.FetchControlPlane(api_url + "RunDBScalarInt/" + Query + "/"))

        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Unlike the API-based helpers, this opens a direct SqlClient connection using
    ''' DatabaseConnectionString unless a connection string is passed in. It returns 1 when
    ''' ExecuteNonQuery completes and 0 on any exception, and the Finally block disposes the command
    ''' and connection in both cases.
    ''' </summary>
    Public Function RunDBandReturnSuccess(ByVal Query As String, Optional connectionString As String = "") As Integer
        Dim conn As New System.Data.SqlClient.SqlConnection()
        Dim comm As New System.Data.SqlClient.SqlCommand()

        Try
            If connectionString = "" Then
                conn.ConnectionString = DatabaseConnectionString
            Else
                conn.ConnectionString = connectionString
            End If
            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            comm.ExecuteNonQuery()
            conn.Close()
            Return 1
        Catch ex As Exception
            Return 0
        Finally
            comm.Dispose()
            conn.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Executes a direct SqlClient scalar query and stores the first column of the first row in an
    ''' Integer before returning it. On any exception it shows the message and returns the default
    ''' value.
    ''' </summary>
    Public Function RunDBScalarValue(ByVal Query As String, Optional connectionString As String = "") As VariantType
        Dim conn As New System.Data.SqlClient.SqlConnection()
        Dim comm As New System.Data.SqlClient.SqlCommand()
        Dim result As Integer

        Try
            If connectionString = "" Then

                conn.ConnectionString = DatabaseConnectionString
            Else
                conn.ConnectionString = connectionString
            End If

            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            result = comm.ExecuteScalar()
            conn.Close()
            Return result
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' When stored_proc is True, parameters must be a two-dimensional array where each second-index
    ''' position i - 1 describes one parameter. Index 0 holds the name, index 1 the value, and index
    ''' 2 must convert with CInt. Passing Nothing with stored_proc True throws at GetLength and is
    ''' caught, returning Nothing.
    ''' </summary>
    Public Function ReturnDBDataTable(ByVal Query As String, Optional ByVal stored_proc As Boolean = False, Optional ByVal parameters As Array = Nothing, Optional connectionString As String = "") As DataTable
        Dim conn As New System.Data.SqlClient.SqlConnection()
        Dim comm As New System.Data.SqlClient.SqlCommand()
        Dim daResults As New DataTable()
        Dim Results As DataTable = Nothing

        Try
            If connectionString = "" Then
                conn.ConnectionString = DatabaseConnectionString
            Else
                conn.ConnectionString = connectionString
            End If
            conn.Open()
            comm.Connection = conn
            If stored_proc = True Then
                comm.CommandText = Query
                comm.CommandType = CommandType.StoredProcedure
                Dim param_count As Integer = parameters.GetLength(0)
                Dim rows As Integer = parameters.GetLength(1)
                For i = 1 To rows
                    comm.Parameters.AddWithValue(parameters(0, i - 1), CInt(parameters(2, i - 1)))
                    comm.Parameters.Item(parameters(0, i - 1)).Value = parameters(1, i - 1)
                Next i
            Else
                comm.CommandText = Query
            End If
            Dim da As New System.Data.SqlClient.SqlDataAdapter(comm)
            ' Fill reads every row from the command into daResults. On any exception the error is
            ' logged and the method returns Nothing instead of an empty table.
            da.Fill(daResults)
            Results = daResults
            conn.Close()
            Return Results
        Catch ex As Exception
            LogMessageToFile(ex, Nothing)
            Exit Function
        Finally
            comm.Dispose()
            conn.Dispose()
        End Try
    End Function
#Region "local database"
    ''' <summary>
    ''' Runs the query against the SQLite file named by My.Settings.portfolio_database_path. The
    ''' while loop overwrites result on each row, so for a three-row result the first column of the
    ''' third row is returned. With no rows it returns an empty string.
    ''' </summary>
    Public Function RunDBReturnValue_local(ByVal Query As String, Optional connectionString As String = "") As String
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()

        Dim result As String = ""
        Try

            conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            conn.Open()


            comm.Connection = conn
            comm.CommandText = Query
            Using reader As System.Data.SQLite.SQLiteDataReader = comm.ExecuteReader()

                ' Loop over the results.
                While (reader.Read())
                    If reader.HasRows Then
                        result = reader.GetValue(0)
                    End If
                End While
            End Using
            conn.Close()
            Return result
        Catch ex As Exception
            MsgBox("Could not connect to NorriRia database. " & ex.Message, vbExclamation)
            Return result
        End Try
    End Function

    ''' <summary>
    ''' Executes a non-query against the local SQLite file. Failures surface only as a message box
    ''' and are not reported to the caller.
    ''' </summary>
    Public Sub RunDB_local(ByVal Query As String, Optional connectionString As String = "")
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()

        Try
            conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            comm.ExecuteNonQuery()
            conn.Close()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' ExecuteScalar's object result is converted to Integer on assignment; a null result becomes
    ''' 0. On an exception a message is shown and 0 is returned.
    ''' </summary>
    Public Function RunDBScalarInt_local(ByVal Query As String, Optional connectionString As String = "") As Integer
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()
        Dim result As Integer
        Try
            If connectionString = "" Then
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            Else
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            End If
            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            result = comm.ExecuteScalar
            conn.Close()
            Return result
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Returns 1 after a successful SQLite non-query and 0 on any exception, with no message box,
    ''' so callers must test the return value.
    ''' </summary>
    Public Function RunDBandReturnSuccess_local(ByVal Query As String, Optional connectionString As String = "") As Integer
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()

        Try
            If connectionString = "" Then
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path

            Else
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            End If

            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            comm.ExecuteNonQuery()

            conn.Close()
            Return 1
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Function RunDBScalarValue_local(ByVal Query As String, Optional connectionString As String = "") As VariantType
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()
        Dim result As Integer
        Try
            If connectionString = "" Then
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            Else
                conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path
            End If

            conn.Open()
            comm.Connection = conn
            comm.CommandText = Query
            result = comm.ExecuteScalar()
            conn.Close()
            Return result
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' This is the SQLite counterpart of ReturnDBDataTable and uses the same parameter array
    ''' layout. On failure it returns Nothing without logging or showing a message.
    ''' </summary>
    Public Function ReturnDBDataTable_local(ByVal Query As String, Optional ByVal stored_proc As Boolean = False, Optional ByVal parameters As Array = Nothing, Optional connectionString As String = "") As DataTable
        Dim conn As New System.Data.SQLite.SQLiteConnection()
        Dim comm As New System.Data.SQLite.SQLiteCommand()
        Dim daResults As New DataTable()
        Dim Results As DataTable = Nothing

        Try
            conn.ConnectionString = "Data Source =" & My.Settings.portfolio_database_path

            conn.Open()
            comm.Connection = conn
            If stored_proc = True Then
                comm.CommandText = Query
                comm.CommandType = CommandType.StoredProcedure
                Dim param_count As Integer = parameters.GetLength(0)
                Dim rows As Integer = parameters.GetLength(1)
                For i = 1 To rows
                    comm.Parameters.AddWithValue(parameters(0, i - 1), CInt(parameters(2, i - 1)))
                    comm.Parameters.Item(parameters(0, i - 1)).Value = parameters(1, i - 1)
                Next i
            Else
                comm.CommandText = Query
            End If
            Dim da As New System.Data.SQLite.SQLiteDataAdapter(comm)
            da.Fill(daResults)
            Results = daResults
            conn.Close()
            Return Results
        Catch ex As Exception
            Exit Function
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Opens the add-transaction form only for holders of a Type3 licence. The form is shown
    ''' modelessly, so this handler returns immediately.
    ''' </summary>
    Private Sub AddTransaction_Click(ByVal sender As Object)
        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Dim frm As New frm_add_transaction()
        frm.Show()

    End Sub

    ''' <summary>
    ''' After the Type3 licence check, this opens the portfolio tracking template workbook URL
    ''' through the operating system's default handler.
    ''' </summary>
    Private Sub AdxRibbonButton1_OnClick1(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) _
        Handles AdxRibbonButton1.OnClick

        If Licensing.IsLicenseNotValid(Licensing.SubscribedLicenseType.Type3) Then
            Licensing.ShowErrorMessageBox()
            Exit Sub
        End If

        Call Process.Start("https://downloads.example/Portfolio+Tracking+Template.xlsx")
    End Sub
End Class

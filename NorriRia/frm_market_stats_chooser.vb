' Lets the user pick one named list from the API and pass its URL on to AddinModule. On load, the
' shared list_download_type chooses the endpoint and the form title. The reply is turned into JSON
' and read into a key/value dictionary. It is then bound to the grid, with the key column hidden.
' Double-clicking builds the list URL from the focused row's hidden key and then hides the form.
' Any exception in either handler is shown in a message box.
Imports NorriRia.Common

Public Class frm_market_stats_chooser
    Private Sub frm_market_stats_chooser_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim sourceTitle As String = ""
        Dim list_data As String

        Try

            If list_download_type = "tops" Then
                Me.Text = "Top Movers"
                sourceTitle = XLLContainer.WebClientAlternative_string(mainurlforapisetting & "list_dict/list_dict_tops", True, False)
            End If

            If list_download_type = "benchmarks" Then
                Me.Text = "Useful lists"
                sourceTitle = XLLContainer.WebClientAlternative_string(mainurlforapisetting & "list_dict/list_dict_benchmarks", True, False)
            End If

            list_data = sourceTitle

            ' The reply uses single quotes. All double quotes are stripped, then single quotes
            ' become double quotes, so {'x':'Top'} becomes {"x":"Top"}. Any double quote inside a
            ' value is lost.
            list_data = list_data.Replace("""", "")
            list_data = list_data.Replace("'", Chr(34))

            Dim list_dict As Dictionary(Of String, String) = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(list_data)

            Dim dt = New DataTable()
            dt.Columns.Add("View")
            dt.Columns.Add("Name")

            ' The key goes to View and the value to Name.
            For Each kvp As KeyValuePair(Of String, String) In list_dict
                dt.Rows.Add(kvp.Key, kvp.Value)
            Next


            Dim dtSortedData = dt.SortAscAndReturnSortedDataTable("View")


            Me.GridControl1.DataSource = dtSortedData

            ' Column 0 is View, the key. It is hidden but still read on double-click.
            Me.GridView1.Columns(0).Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    Private Sub GridControl1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles GridControl1.MouseDoubleClick


        Try

            ' This reads the focused row, not the row under the cursor.
            Dim list_name As String = Me.GridView1.GetFocusedRowCellValue(Me.GridView1.Columns(0))

            Dim url_of_list As String = publicvars.mainurlforapisetting & "list/" & list_name

            AddinModule.CurrentInstance.get_url_value1(url_of_list, True, "")

            ' Hide keeps this instance and its loaded grid alive instead of disposing them.
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub
End Class

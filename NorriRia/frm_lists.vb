' Loads a web service's JSON list of user-data records into a DataTable, sorts it by name and
' binds it to the grid when the form opens; any failure shows an error box instead.
Imports NorriRia.Common
Imports Newtonsoft.Json

Public Class frm_lists
    
    Private Sub frm_public_screens_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Text = "Public Screens"
            Dim j = WebRequestHelper.GetShortString("https://usermgmt.service.example/api/data-types/2/user-data")
            ' A JSON null yields Nothing here, making the loop below throw into the Catch.
            Dim res = JsonConvert.DeserializeObject(Of List(Of SimpleUserData))(j)
            Dim table As New DataTable()
            table.Columns.Add("View", GetType(Int32))
            table.Columns.Add("Name", GetType(String))
            table.Columns.Add("Description", GetType(String))

            For Each itm In res
                table.Rows.Add(itm.userDataId, itm.dataName, itm.dataDescription)
            Next

            Dim dv = table.DefaultView
            dv.Sort = "Name ASC"
            ' ToTable copies rows in the view's sort order, so the grid shows them name-sorted.
            public_screens_grid.DataSource = dv.ToTable()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Class SimpleUserData

        Public Property userDataId As Integer
        Public Property dataName As String
        Public Property dataDescription As String
    End Class
End Class

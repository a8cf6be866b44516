Imports System.Runtime.CompilerServices

Public Module DataTableExtensions

  <Extension()> Public Function ApplyTypeToColumnAndReturnNewDataTable(Of T)(ByRef dataTable As DataTable, columnName As String) As DataTable
    Dim newDataTable As DataTable

    newDataTable = dataTable.Clone()
    newDataTable.Columns(columnName).DefaultValue = CType(Nothing, T)
    newDataTable.Columns(columnName).DataType = GetType(T)

    For Each row As DataRow In dataTable.Rows

      Dim value As T = CType(Convert.ChangeType(row.Field(Of String)(columnName), GetType(T)), T)
      row.SetField(columnName, value)

      newDataTable.ImportRow(row)

    Next

    Return newDataTable
  End Function

  <Extension()> Public Function TakeFirstRowsAndReturnNewDataTable(ByRef dataTable As DataTable, count As Integer) As DataTable
    If count > 0 Then
      Return dataTable.AsEnumerable().Take(count).CopyToDataTable()
    Else
      Return dataTable
    End If
  End Function

  <Extension()> Public Function ApplyStringToDateTypeInColumnAndReturnNewDataTable(Of T)(
    ByRef dataTable As DataTable, maxlength As Integer, columnName As String) As DataTable

    Dim newDataTable As DataTable

    newDataTable = dataTable.Clone()
    newDataTable.Columns(columnName).DefaultValue = CType(Nothing, T)

    For Each row As DataRow In dataTable.Rows
    
      If maxlength > 10 Then
        
        Dim result = Convert.ToDateTime(row.Field(Of DateTime)(columnName))
        row.SetField(columnName, result)
      Else
        
        Dim result = Convert.ToDateTime(row.Field(Of DateTime)(columnName))
        row.SetField(columnName, result)
      End If
      
      
      
      newDataTable.ImportRow(row)

    Next

    Return newDataTable
  End Function

  <Extension()> Public Function SortAscAndReturnSortedDataTable(ByRef dataTable As DataTable, columnName As String) As DataTable
    dataTable.DefaultView.Sort = $"{columnName} asc"
    Return dataTable.DefaultView.ToTable()
  End Function

  <Extension()> Public Function SortDescAndReturnSortedDataTable(ByRef dataTable As DataTable, columnName As String) As DataTable
    dataTable.DefaultView.Sort = $"{columnName} desc"
    Return dataTable.DefaultView.ToTable()
  End Function


End Module

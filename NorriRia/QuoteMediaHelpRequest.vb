' Answers the HELP function locally, with no network call and no license check, by listing the
' data seller's function names sorted by name in a single Method column.
Imports System.Data

Public Class QuoteMediaHelpRequest
    Implements IDataSellerRequest

    Private _dataSeller As DataSeller

    Public Sub New(ByRef dataSeller As DataSeller)
        _dataSeller = dataSeller
    End Sub

    Public Sub WithArgument(argumentName As String, value As String) Implements IDataSellerRequest.WithArgument
        ' Do nothing as the help functions does not take any arguments
    End Sub

    ''' <summary>
    ''' Arguments are discarded, so each call builds the same table.
    ''' </summary>
    Public Function GetData() As DataTable Implements IDataSellerRequest.GetData
        Dim response As New DataTable
        response.Columns.Add("Method", GetType(String))

        For Each currentFunction In _dataSeller.Functions.OrderBy(Function(x) x.Name).ToList
            Dim row As DataRow = response.NewRow()
            row("Method") = currentFunction.Name
            response.Rows.Add(row)
        Next

        Return response
    End Function
End Class

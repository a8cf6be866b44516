''' <summary>
''' Remembers a per-cell approval flag for worksheet functions, keyed by the calling cell's address
''' and the function name, in a dictionary kept for the module's lifetime. NeedUserApproval reads
''' the flag and SetApprovalStatus writes it. Both find the cell through the XLL caller reference,
''' so they only work when invoked from a worksheet function call.
''' </summary>
Public Module ExcelFunctionContainer
    Private _functions As New Generic.Dictionary(Of String, Boolean)

    Public Function NeedUserApproval(functionName As String) As Boolean
        Dim app = AddinModule.CurrentInstance.ExcelApp
        Try
            Dim currentApp = AddinModule.CurrentInstance.ExcelApp
            ' TryCast yields Nothing when the caller is not a cell reference; ConvertToA1Style
            ' then throws, and the Catch returns False.
            Dim caller = TryCast(AddinExpress.MSO.ADXXLLModule.CurrentInstance.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Caller), AddinExpress.MSO.ADXExcelRef)
            Dim address = caller.ConvertToA1Style

            Dim key = GetKey(address, functionName)

            If _functions.ContainsKey(key) Then
                Return _functions(key)
            Else
                _functions.Add(key, True)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub SetApprovalStatus(functionName As String, needApproval As Boolean)
        Dim app = AddinModule.CurrentInstance.ExcelApp
        Try
            Dim currentApp = AddinModule.CurrentInstance.ExcelApp
            Dim caller = TryCast(AddinExpress.MSO.ADXXLLModule.CurrentInstance.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Caller), AddinExpress.MSO.ADXExcelRef)
            Dim address = caller.ConvertToA1Style

            Dim key = GetKey(address, functionName)
            If _functions.ContainsKey(key) Then
                _functions(key) = needApproval
            Else
                _functions.Add(key, needApproval)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetKey(address As String, functionName As String) As String
        ' Uppercasing makes lookups case-insensitive, so "getRate" and "GETRATE" called from the
        ' same cell share one entry.
        Return $"{address}_{functionName}".ToUpper()
    End Function
End Module

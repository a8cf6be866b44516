''' <summary>
''' "My Lists": each list is the file stk_lst&lt;name&gt;.txt in the add-in's temp folder, one upper-case
''' symbol a line, as SymbolUserControl and StockLocation read it. Add to List adds the symbols
''' typed (the selected cells' symbols to start with) to the named list; Load List makes that list
''' the one My.Settings.LoadedSymbolsList names, which the worksheet functions search.
''' </summary>
Public Class frm_add_symbols
    Private Const filePrefix = "stk_lst"

    Private Sub frm_add_symbols_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each fileName As String In System.IO.Directory.GetFiles(AddinModule.GetTempFolder())
            Dim name As String = System.IO.Path.GetFileNameWithoutExtension(fileName)
            If name.StartsWith(filePrefix) Then ListNameComboBoxEdit.Properties.Items.Add(name.Substring(filePrefix.Length))
        Next
        ListNameComboBoxEdit.EditValue = My.Settings.LoadedSymbolsList
        SymbolsMemoEdit.Text = String.Join(Environment.NewLine, genericitems.GetListOfStocksFromSelection())
    End Sub

    Private Function ListFileName(listName As String) As String
        Return AddinModule.GetTempFolder() & "\" & filePrefix & listName & ".txt"
    End Function

    Private Function SelectedListName() As String
        Dim listName As String = Trim(CStr(ListNameComboBoxEdit.EditValue))
        If listName = "" Then MsgBox("Please enter a list name.", MsgBoxStyle.Information, "NorriRia")
        Return listName
    End Function

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        Dim listName As String = SelectedListName()
        If listName = "" Then Exit Sub
        Try
            Dim fileName As String = ListFileName(listName)
            Dim symbols As New List(Of String)
            If System.IO.File.Exists(fileName) Then symbols.AddRange(System.IO.File.ReadAllLines(fileName))
            ' Symbols may be separated by new lines, commas or spaces; each is kept once.
            For Each symbol As String In SymbolsMemoEdit.Text.Split(New Char() {","c, " "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                symbol = symbol.ToUpper()
                If Not symbols.Contains(symbol) Then symbols.Add(symbol)
            Next
            System.IO.File.WriteAllLines(fileName, symbols)
            If Not ListNameComboBoxEdit.Properties.Items.Contains(listName) Then ListNameComboBoxEdit.Properties.Items.Add(listName)
            MsgBox($"List {listName} now holds {symbols.Count} symbols.", MsgBoxStyle.Information, "NorriRia")
        Catch ex As Exception
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "NorriRia")
        End Try
    End Sub

    Private Sub LoadListButton_Click(sender As Object, e As EventArgs) Handles LoadListButton.Click
        Dim listName As String = SelectedListName()
        If listName = "" Then Exit Sub
        If Not System.IO.File.Exists(ListFileName(listName)) Then
            MsgBox($"There is no list named {listName}; add symbols to it first.", MsgBoxStyle.Information, "NorriRia")
            Exit Sub
        End If
        My.Settings.LoadedSymbolsList = listName
        My.Settings.Save()
        MsgBox($"List {listName} is loaded.", MsgBoxStyle.Information, "NorriRia")
    End Sub
End Class

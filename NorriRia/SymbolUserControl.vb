' Keeps a comma-separated symbol list in txtSymbol and passes every change of that text to the
' parent form through SymbolChanged. The text can come from a saved list file, from cells picked
' in Excel, or from typing. On load, cbSymbolList is filled with names taken from the stk_lst*.txt
' files in the shared NorriRia folder. Choosing one of those names rebuilds the same file path and
' loads its lines.
Imports DevExpress.XtraEditors
Imports System.IO
Imports System.Linq
Imports Microsoft.Office.Interop.Excel

Public Class SymbolUserControl
    ' This handler will be consumed by the parent form.
    Public SymbolChanged As EventHandler(Of SymbolValueEventArgs)

    ''' <summary>
    ''' The text is set before the EditValueChanged handler is attached, so the initial value does
    ''' not raise SymbolChanged.
    ''' </summary>
    Public Sub New(ByVal symbolfromexcel As String)

        ' Required by the Windows Form Designer
        InitializeComponent()
        txtSymbol.Text = symbolfromexcel

        ' Add any initialization after the InitializeComponent() call.
        AddHandler txtSymbol.EditValueChanged, AddressOf text1_EditValueChanged

    End Sub

    Private Sub cbSymbolList_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbSymbolList.SelectedValueChanged
        Dim symbols As New List(Of String)
        Dim filename As String

        ' For list "Tech" this reads ...\NorriRia\stk_lstTech.txt, one symbol per line.
        filename = GetTempFolder() & "\stk_lst" & cbSymbolList.EditValue & ".txt"

        Try
            Using sr = New IO.StreamReader(filename)
                ' Peek returns -1 at the end of the stream, so every line becomes an entry, blank
                ' lines included; entries are joined with "," and no spaces.
                Do Until sr.Peek = -1
                    symbols.Add(sr.ReadLine())
                Loop
                txtSymbol.Text = String.Join(",", symbols)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub SymbolUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim GetFiles As String() = Directory.GetFiles(GetTempFolder)

        For Each StrFilename As String In GetFiles
            If StrFilename.Contains("stk_lst") Then
                ' Strips the folder, the stk_lst prefix, backslashes and .txt, so
                ' ...\NorriRia\stk_lstTech.txt is listed as Tech.
                Me.cbSymbolList.Properties.Items.Add(StrFilename.Replace(GetTempFolder, "").Replace("stk_lst", "").Replace("\", "").Replace(".txt", ""))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates the NorriRia folder under the common application data path on first use and returns
    ''' its path without a trailing backslash, which callers rely on when appending "\stk_lst".
    ''' </summary>
    Public Shared Function GetTempFolder() As String

        Dim exist As Boolean = Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia")
        If exist = False Then
            Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia")
        End If
        Return Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\NorriRia"

    End Function

    Private Sub text1_EditValueChanged(sender As Object, e As EventArgs)
        OnValueChanged(txtSymbol.Text)
    End Sub

    Private Sub OnValueChanged(rangeStrike As String)
        SymbolChanged.Invoke(Me, New SymbolValueEventArgs(rangeStrike))
    End Sub

    Private Sub TileBarItem1_ItemClick(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles TileBarItem1.ItemClick
        ' Shows only the list picker and opens its dropdown at once.
        Me.cbSymbolListitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        Me.txtSymbolitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

        Me.cbSymbolList.Focus()
        Me.cbSymbolList.ShowPopup()
    End Sub

    Private Sub TileBarItem2_ItemClick(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles TileBarItem2.ItemClick
        Me.cbSymbolListitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.txtSymbolitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never

        ' The parent is hidden so the Excel sheet can be reached while the range InputBox (type 8)
        ' is open; if the box is cancelled, the cast to Range fails and the catch lets the parent
        ' be shown again.
        Me.Parent.Hide()

        Try

            Dim symbols As New List(Of String)
            Dim symbolstr As String = ""

            Dim selectedCells As Range = AddinModule.CurrentInstance.ExcelApp.InputBox("Select cells.", , , , , , , 8)
            For Each cell In selectedCells
                ' Non-empty cells are trimmed and upper-cased, then Distinct drops repeats, so
                ' "msft", " MSFT" and "aapl" become "MSFT, AAPL".
                If cell.value <> "" Then
                    symbols.Add(Trim(cell.value).ToUpper)
                End If
            Next

            Dim uniquestocks As List(Of String) = symbols.Distinct().ToList()
            txtSymbol.Text = String.Join(", ", uniquestocks)

        Catch ex As Exception

        End Try

        Me.Parent.Show()
    End Sub

    Private Sub TileBarItem3_ItemClick(sender As Object, e As DevExpress.XtraEditors.TileItemEventArgs) Handles TileBarItem3.ItemClick
        Me.cbSymbolListitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        ' Shows only the text box, prefilled with a fixed pair of symbols, for manual editing.
        Me.txtSymbolitem.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        txtSymbol.Text = "MSFT,AAPL"
        txtSymbol.Focus()
    End Sub
End Class

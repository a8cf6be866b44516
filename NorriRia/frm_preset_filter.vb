' Saves, loads and deletes named screener presets, each stored as an indented JSON text file in a
' shared application-data folder. The form gets a PresetFilter, the parent options form and a grid
' view when it is created. Saving first copies the grid layout into that preset and then
' serializes the preset. The dropdown is rebuilt from the matching file names after every save and
' delete, with a fixed first entry for creating a new screen. Applying deserializes the chosen
' file, passes it to the parent form through LoadPreSaveFilter and closes this form.
Imports System.Drawing.Text
Imports System.Windows
Imports DevExpress.LookAndFeel
Imports DevExpress.Utils
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid
Imports Newtonsoft.Json

Public Class frm_preset_filter
    Private _parentForm As frm_screener_options
    Private _preset As New PresetFilter
    Private _gridView As New GridView
    ''' <summary>
    ''' Preset files are named with this prefix, the screen name and ".txt", so "MyScreen" is stored
    ''' as "preset_lstMyScreen.txt".
    ''' </summary>
    Private Const filePrefix = "preset_lst"

    Private Const AddNewScreenText = "Add new screen"
    ''' <summary>
    ''' Items is cleared just before the placeholder is added, so this index is 0 after each
    ''' repopulation.
    ''' </summary>
    Private _addNewScreenIndex As Integer = 0

    Public Sub New(preset As PresetFilter, parentForm As frm_screener_options, grid As GridView)
        InitializeComponent()
        _gridView = grid
        _preset = preset
        _parentForm = parentForm
    End Sub

    Private Sub PresetFilters_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PopulatePresetNameComboBox()
    End Sub

    Private Sub PopulatePresetNameComboBox()
        cbePresetName.Properties.Items.Clear()
        _addNewScreenIndex = cbePresetName.Properties.Items.Add(AddNewScreenText)
        cbePresetName.Properties.NullText = AddNewScreenText
        ' The "tmp_" files written during a save start with "tmp_", not the prefix, so they never
        ' show up as screens.
        For Each fileName As String In IO.Directory.GetFiles(GetTempFolder())
            Dim extension As String = IO.Path.GetFileNameWithoutExtension(fileName)
            If extension.StartsWith(filePrefix) Then
                Dim screenName As String = extension.Substring(filePrefix.Length)
                cbePresetName.Properties.Items.Add(screenName)
            End If
        Next
        cbePresetName.Refresh()
        ' Selecting the placeholder after every rebuild means the next save asks for a new name
        ' unless the user picks an existing screen.
        cbePresetName.SelectedIndex = _addNewScreenIndex
    End Sub

    Private Function GetTempFolder() As String
        Dim tmp As String
        ' The folder is created on first use so that GetFiles and the file writes do not fail on a
        ' missing directory.
        tmp = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "NorriRia", "OptionScreener")
        If Not IO.Directory.Exists(tmp) Then
            IO.Directory.CreateDirectory(tmp)
        End If
        Return tmp
    End Function

    Private Function GetPresetFileName(presetName As String) As String
        ' An empty name gives an empty path, which File.Exists reports as missing, so
        ' btnApply_Click shows its "select screen" prompt.
        If String.IsNullOrEmpty(presetName) Then Return ""

        Dim postfix As String = presetName
        Dim fileName As String = String.Format("{0}{1}.txt", filePrefix, postfix)
        Return IO.Path.Combine(GetTempFolder(), fileName)
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveOrModifyPreset()
    End Sub

    ''' <summary>
    ''' The input box appears only when the placeholder or nothing is selected. Otherwise the
    ''' selected name is reused, so saving overwrites that screen's file. A blank or cancelled input
    ''' throws, and SaveOrModifyPreset turns that into a "No name provided" message.
    ''' </summary>
    Private Function GetPresetName(defaultName As String) As String
        ' load from input box
        If cbePresetName.SelectedIndex = _addNewScreenIndex OrElse String.IsNullOrEmpty(cbePresetName.SelectedItem) Then
            Dim str As New XtraInputBoxArgs
            str.Prompt = "Please enter the Screen name:"
            str.Caption = "Enter Screen name"
            str.DefaultResponse = defaultName
            str.LookAndFeel = New UserLookAndFeel(Me) With {
                .UseDefaultLookAndFeel = False,
                .SkinName = "Sharp"
            }
            Dim result = XtraInputBox.Show(str)
            If String.IsNullOrEmpty(result) Then Throw New Exception("Screen name is blank")
            Return result
        End If

        ' load from existing dropdown
        Return cbePresetName.SelectedItem
    End Function

    Private Sub SaveOrModifyPreset()
        Dim presetName As String
        Try
            presetName = GetPresetName("MyScreen")
        Catch ex As Exception
            MsgBox("No name provided")
            Exit Sub
        End Try

        Dim fileName = GetPresetFileName(presetName)

        ' Write to this text file.
        SaveGridOrder(_preset)
        Try
            ' The content is written to a separate file first and then copied over the screen file,
            ' so the existing screen stays intact if serialization or writing fails.
            Dim tempFileName As String = IO.Path.Combine(GetTempFolder(), "tmp_" & IO.Path.GetFileName(fileName))
            Using writeFile As IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(tempFileName, False)
                Dim jsonText As String = JsonConvert.SerializeObject(_preset, Formatting.Indented)
                writeFile.WriteLine(jsonText)
                writeFile.Close()
            End Using
            ' Passing True overwrites an existing screen file with the same name.
            IO.File.Copy(tempFileName, fileName, True)
            IO.File.Delete(tempFileName)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' The message depends on the selection at save time. A name typed into the input box
        ' counts as a new save, and a selected existing name counts as a modification.
        If cbePresetName.SelectedIndex = _addNewScreenIndex OrElse String.IsNullOrEmpty(cbePresetName.SelectedItem) Then
            MsgBox("Screen saved successfully.", MsgBoxStyle.SystemModal, "NorriRia")
        Else
            MsgBox("Screen modified successfully.", MsgBoxStyle.SystemModal, "NorriRia")
        End If
        PopulatePresetNameComboBox()
    End Sub

    Private Sub SaveGridOrder(filter As PresetFilter)
        Dim stream As New IO.MemoryStream
        ' The whole layout buffer is kept as bytes on the preset, and Json.NET writes it as a
        ' base64 string.
        _gridView.SaveLayoutToStream(stream)
        Dim ColumnPosition As Byte() = stream.ToArray()
        filter.ColumnPosition = ColumnPosition
    End Sub

    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click
        ' If the placeholder is selected, the path points to "preset_lstAdd new screen.txt". That
        ' file exists only if a screen was saved under that name.
        Dim fileName = GetPresetFileName(cbePresetName.EditValue)
        Try
            If Not IO.File.Exists(fileName) Then
                MsgBox("Please select screen to load.", MsgBoxStyle.SystemModal, "NorriRia")
                Exit Sub
            End If
            Dim jsonString As String = IO.File.ReadAllText(fileName)
            Dim presetFilter As PresetFilter = JsonConvert.DeserializeObject(Of PresetFilter)(jsonString)
            ' The form closes only after the parent has applied the filter. On any exception the
            ' error is logged, shown to the user, and the form stays open.
            _parentForm.LoadPreSaveFilter(presetFilter)
            Me.Close()
        Catch ex As Exception
            Logging.LogMessageToFile(ex)
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub btndelete_Click(sender As Object, e As EventArgs) Handles btndelete.Click
        If cbePresetName.SelectedIndex = _addNewScreenIndex OrElse String.IsNullOrEmpty(cbePresetName.SelectedItem) Then
            MsgBox("No screen selected to delete.")
            Exit Sub
        End If

        Dim ans As MsgBoxResult = MsgBox("The screen will be removed permanently. Are you sure want to continue?", MsgBoxStyle.YesNo, "Delete screen")
        If ans = MsgBoxResult.Yes Then
            Try
                IO.File.Delete(GetPresetFileName(cbePresetName.SelectedItem))
                MsgBox("Deleted")
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' The list is rebuilt whether the user confirmed or not and whether the delete succeeded.
        ' Afterwards the text is cleared.
        PopulatePresetNameComboBox()
        cbePresetName.Text = Nothing
    End Sub
End Class

''' <summary>
''' Json.NET matches properties by name, so renaming a property makes older preset files lose that
''' value when they are loaded.
''' </summary>
Public Class PresetFilter
    Public Property RemoveZeroFilter As Boolean
    Public Property StrikeFilter As StrikeFilterModel
    Public Property OptionTypeFilter As String
    Public Property MoneyFilter As String
    Public Property CallPutFilter As String
    Public Property ExpiryFilter As Object()
    Public Property ColumnPosition As Byte()
End Class

Public Class StrikeFilterModel
    Public Property StrikeValue As String
    Public Property MinimumPercentage As String
    Public Property MaximumPercentage As String
End Class

Public Class ColumnAttributes
    Public Property Name As String
    Public Property Position As Integer
    Public Property IsVisible As Boolean
End Class

' This code drives the option screener grid GridView1: its column filters, its free-form strike
' filter, its column chooser, and saving and loading filter presets. Each Greek checked combo sets
' an Or-joined equality filter on its own grid column. The custom strike range reads txtminprice
' and txtmaxprice and writes the grid's non-column filter, so it coexists with those column
' filters. btnPresetfilter_Click copies the current control state into a PresetFilter for
' frm_preset_filter. LoadPreSaveFilter pushes a preset back into the same controls, then reapplies
' the strike range and the saved column layout.
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Frames
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Design
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraLayout
Imports DevExpress.XtraPivotGrid
Imports NorriRia.MarketDataApi

Partial Public Class frm_screener_options
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Writing "0" to both boxes makes GetCustomFilterStrike treat the range as unset. This method
    ''' only resets the boxes and hides their layout items, so a strike expression already in
    ''' GridView1's non-column filter stays until something replaces it.
    ''' </summary>
    Private Sub HideStrikeCustomeFiter()

        'ResetStrikeCustomeFilters
        txtminprice.Text = "0"
        txtmaxprice.Text = "0"
        Me.LayoutControlItem19.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.LayoutControlItem20.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.LayoutControlItem18.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.EmptySpaceItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        Me.SimpleLabelItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Never
        txtmaxprice.Visible = False
        txtminprice.Visible = False
    End Sub

    Private Sub SetFiltersForContractVolume()
        ' When the check box is clear, the ColumnFilterInfo gets an empty criteria string, so
        ' contractvolume adds no row condition.
        GridView1.ActiveFilter.Add(GridView1.Columns("contractvolume"), New ColumnFilterInfo(If(RemoveZeroContractsCheckEdit.Checked, "[contractvolume] <> 0", "")))
    End Sub

    ''' <summary>
    ''' Returns True without asking when the warning setting is off. With the setting on, only a Yes
    ''' answer returns True, and No falls through to the final False.
    ''' </summary>
    Private Function CanReplaceCells() As Boolean

        If My.Settings.qm_show_data_replace_warning = True Then
            Dim inputBox1 As MsgBoxResult = MsgBox("This function will overwite the cells below the active cell with results and there is no Undo. Do you wish to continue?", MsgBoxStyle.YesNo, "NorriRia")
            If inputBox1 = MsgBoxResult.Yes Then
                Return True
            End If
        Else
            Return True
        End If
        Return False
    End Function

    Private Sub SortColumn(columnName As String, sortOrder As DevExpress.Data.ColumnSortOrder)
        ' EndSort sits in Finally so the view resumes sorting even if the lookup or assignment
        ' throws, for example on a column name the grid does not have.
        GridView1.BeginSort()
        Try
            GridView1.Columns(columnName).SortOrder = sortOrder
        Finally
            GridView1.EndSort()
        End Try
    End Sub
    Private Sub ForceUpdateFilters()
        ' RefreshData makes the view re-evaluate its rows against whatever filters are currently
        ' set.
        GridView1.RefreshData()
    End Sub

    Private Sub ShowColumnChooserBtn_Click(sender As Object, e As EventArgs) Handles ShowColumns.Click
        ' CustomizationForm is Nothing until the chooser is first shown, so OrElse tests for
        ' Nothing before reading Visible.
        If GridView1.CustomizationForm Is Nothing OrElse Not GridView1.CustomizationForm.Visible Then
            ShowColumnChooser()
        Else
            HideColumnChooser()
        End If
    End Sub

    Private Sub ShowColumnChooser()
        ' ShowCustomization runs first because it creates CustomizationForm, which the following
        ' lines configure. Each time the chooser opens, it also re-enables filtering and sorting
        ' and switches rows to check-box selection.
        GridView1.ShowCustomization()
        GridView1.OptionsCustomization.AllowFilter = True
        GridView1.OptionsCustomization.AllowSort = True
        GridView1.CustomizationForm.Text = "Double click to add a column"
        GridView1.CustomizationForm.ShowInTaskbar = True
        GridView1.CustomizationForm.StartPosition = FormStartPosition.CenterParent
        GridView1.CustomizationForm.Visible = True
        GridView1.CustomizationForm.AutoSize = True
        GridView1.OptionsCustomization.CustomizationFormSearchBoxVisible = True
        GridView1.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
    End Sub
    Private Sub HideColumnChooser()
        GridView1.HideCustomization()
    End Sub

    Private Sub ResetDefaults_Click(sender As Object, e As EventArgs) Handles ResetDefault.Click
        SetDefaultColumnsVisibility()
    End Sub

    Private Sub btnCustomResult_Click(sender As Object, e As EventArgs) Handles btnCustomResult.Click
        GetCustomFilterStrike()
    End Sub

    ''' <summary>
    ''' Asks GetStockRulesForStrike for the Custom strike terms between the two box values, Or-joins
    ''' them, ands the result with the money filter, and assigns that as GridView1's whole
    ''' non-column filter. When the range is unset, nothing is assigned and the previous expression
    ''' remains.
    ''' </summary>
    Private Sub GetCustomFilterStrike()
        ' The custom strike range applies only when both boxes hold a number other than 0, so the
        ' "0" written by HideStrikeCustomeFiter, like an empty or non-numeric box, means no range.
        ' Val keeps decimals, so "12.7" stays 12.7.
        If (Val(txtminprice.Text) <> 0 And Val(txtmaxprice.Text) <> 0) Then

            Dim strStrike As New List(Of String)

            Dim filter As String = String.Empty
            Dim filterdex As String = String.Empty
            Dim Ex_filter As String = String.Empty
            Dim MoneyFilter As Object = GetMoneyFilter()
            ' The list passed in is empty and is replaced by the returned list; Val is applied to
            ' the boxes again here.
            strStrike = GetStockRulesForStrike(NearestStrikeType.Custom, strStrike, Val(txtminprice.Text), Val(txtmaxprice.Text))

            ' An empty term list gives an empty filter. After the empty parts are dropped, only
            ' the money part remains, and if both parts are empty, Ex_filter is empty and the
            ' non-column filter is cleared.
            filter = String.Join(" Or ", strStrike)

            filterdex = filter

            ' The strike terms are wrapped in parentheses so their Or cannot bind across the and.
            ' For example, strike terms "A Or B" and money filter "M" give "(A Or B) and (M)"; an
            ' empty part (money Any) is left out.
            Ex_filter = String.Join(" and ", New String() {filterdex, MoneyFilter}.Where(Function(x) Not String.IsNullOrEmpty(x)).Select(Function(x) String.Format("({0})", x)))

            With GridView1
                ' Assigning NonColumnFilter replaces the previous expression but leaves the
                ' per-column filters, such as delta or contractvolume, in place.
                .ActiveFilter.NonColumnFilter = Ex_filter
            End With
        End If

    End Sub
    Private Sub btnPresetfilter_Click(sender As Object, e As EventArgs) Handles btnPresetfilter.Click
        Try

            Dim filterPreset As New PresetFilter
            Dim strikeFilter As New StrikeFilterModel
            Dim columnAttrs As New ColumnAttributes
            With filterPreset
                ' Only checked items are kept. With none checked, the result is an empty array,
                ' not Nothing, so LoadPreSaveFilter still applies it, as an empty edit value.
                .ExpiryFilter = dd_expirydates.Properties.Items.Where(Function(item) item.CheckState = CheckState.Checked).Select(Function(item) item.Value).ToArray()
                filterPreset.OptionTypeFilter = ddlOptionType.SelectedItem
                filterPreset.MoneyFilter = MoneyComboBoxEdit.SelectedItem
                filterPreset.CallPutFilter = ComboBoxEdit7.SelectedItem
                ' The selected item is compared with the enum name. Only Custom keeps the box
                ' texts; other strike choices store empty strings, and LoadPreSaveFilter reads the
                ' boxes back only for Custom.
                If NearestStrikeType.Custom.ToString() = StrikeComboBoxEdit.SelectedItem Then
                    strikeFilter.StrikeValue = StrikeComboBoxEdit.SelectedItem
                    strikeFilter.MinimumPercentage = txtminprice.Text
                    strikeFilter.MaximumPercentage = txtmaxprice.Text
                    filterPreset.StrikeFilter = strikeFilter
                Else
                    strikeFilter.StrikeValue = StrikeComboBoxEdit.SelectedItem
                    strikeFilter.MinimumPercentage = ""
                    strikeFilter.MaximumPercentage = ""
                    filterPreset.StrikeFilter = strikeFilter
                End If
                filterPreset.RemoveZeroFilter = RemoveZeroContractsCheckEdit.Checked
            End With

            With GridView1
            End With

            ' The dialog gets the preset, this form and the grid; ColumnPosition is left unset
            ' here. ShowDialog blocks until the dialog closes.
            Dim frm As New frm_preset_filter(filterPreset, Me, GridView1)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()

        Catch ex As Exception
            ' Any failure in building the preset or showing the dialog is reported in a message
            ' box and not rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Public entry used to apply a stored preset. The order matters: the strike boxes must be
    ''' filled before GetCustomFilterStrike reads them, and the grid is refreshed last so it sees
    ''' every filter and the restored layout.
    ''' </summary>
    Public Sub LoadPreSaveFilter(preset As PresetFilter)
        Try
            Dim intTotalItemCount As Integer = dd_expirydates.Properties.Items.Count
            If preset.ExpiryFilter IsNot Nothing Then
                ' Joining with ";" and setting SeparatorChar to the same character lets the combo
                ' split the value back into items; for example, saved values A and B become "A;B".
                Dim expirationDate = String.Join(";", preset.ExpiryFilter)
                dd_expirydates.Properties.SeparatorChar = ";"c
                dd_expirydates.SetEditValue(expirationDate)

            End If
            RemoveZeroContractsCheckEdit.Checked = preset.RemoveZeroFilter
            ComboBoxEdit7.EditValue = preset.CallPutFilter
            ddlOptionType.EditValue = preset.OptionTypeFilter
            ' StrikeFilter must not be Nothing here. If it is, the exception goes to the Catch,
            ' and the strike, layout and refresh steps are skipped.
            StrikeComboBoxEdit.EditValue = preset.StrikeFilter.StrikeValue
            MoneyComboBoxEdit.EditValue = preset.MoneyFilter

            ' If either saved box value gives 0 under Val, GetCustomFilterStrike adds no range,
            ' and the earlier non-column filter stays.
            If preset.StrikeFilter.StrikeValue = NearestStrikeType.Custom.ToString() Then
                txtminprice.Text = preset.StrikeFilter.MinimumPercentage
                txtmaxprice.Text = preset.StrikeFilter.MaximumPercentage
                GetCustomFilterStrike()
            End If
            ' ColumnPosition holds a serialized grid layout; an empty or missing array leaves the
            ' current layout unchanged.
            If preset.ColumnPosition IsNot Nothing AndAlso preset.ColumnPosition.Length > 0 Then
                Dim fileBytes As Byte()
                fileBytes = preset.ColumnPosition
                Dim memStream As New IO.MemoryStream(fileBytes)

                memStream.Position = 0
                GridView1.RestoreLayoutFromStream(memStream)
            End If
            GridView1.RefreshData()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' When all or none of the items are checked, there is no delta restriction: the column filter
    ''' is removed and the grey colour marks the combo as inactive. Otherwise the checked values
    ''' become text equality terms, for example checked 0.5 and 0.6 give "[delta] = '0.5' Or [delta]
    ''' = '0.6'", and the yellow colour marks an active filter.
    ''' </summary>
    Private Sub ddldelta_EditValueChanged(sender As Object, e As EventArgs) Handles ddldelta.EditValueChanged
        With GridView1
            Dim cmb As DevExpress.XtraEditors.CheckedComboBoxEdit = sender
            Dim SelectedValue As String = cmb.EditValue
            Dim SelectedAll As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
            Dim SelectedNone As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)
            If (SelectedNone Or SelectedAll) = True Then
                cmb.BackColor = Color.WhiteSmoke
                If Not IsNothing(.Columns("delta")) Then
                    .ActiveFilter.Remove(.Columns("delta"))
                End If
            Else
                ' Values are trimmed so padding in item values does not end up inside the quoted
                ' comparison text.
                Dim strList() As String = cmb.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(x) x.Value.ToString().Trim()).OfType(Of String).ToArray()
                Dim filterString As String = String.Join(" Or ", strList.Select(Function(x) String.Format("[delta] = '{0}'", x)))
                .ActiveFilter.Add(.Columns("delta"), New ColumnFilterInfo(filterString))
                cmb.BackColor = Color.LightYellow
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the delta handler, applied to the gamma column: all or none checked removes its
    ''' filter, and a partial selection sets Or-joined equality terms.
    ''' </summary>
    Private Sub ddlgamma_EditValueChanged(sender As Object, e As EventArgs) Handles ddlgamma.EditValueChanged
        With GridView1
            Dim cmb As DevExpress.XtraEditors.CheckedComboBoxEdit = sender
            Dim SelectedValue As String = cmb.EditValue
            Dim SelectedAll As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
            Dim SelectedNone As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)
            If (SelectedNone Or SelectedAll) = True Then
                cmb.BackColor = Color.WhiteSmoke
                If Not IsNothing(.Columns("gamma")) Then
                    .ActiveFilter.Remove(.Columns("gamma"))
                End If
            Else
                Dim strList() As String = cmb.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(x) x.Value.ToString().Trim()).OfType(Of String).ToArray()
                Dim filterString As String = String.Join(" Or ", strList.Select(Function(x) String.Format("[gamma] = '{0}'", x)))
                .ActiveFilter.Add(.Columns("gamma"), New ColumnFilterInfo(filterString))
                cmb.BackColor = Color.LightYellow
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the delta handler, applied to the theta column, with the same grey and yellow
    ''' marking of the combo.
    ''' </summary>
    Private Sub ddltheta_EditValueChanged(sender As Object, e As EventArgs) Handles ddltheta.EditValueChanged
        With GridView1
            Dim cmb As DevExpress.XtraEditors.CheckedComboBoxEdit = sender
            Dim SelectedValue As String = cmb.EditValue
            Dim SelectedAll As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
            Dim SelectedNone As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)
            If (SelectedNone Or SelectedAll) = True Then
                cmb.BackColor = Color.WhiteSmoke
                If Not IsNothing(.Columns("theta")) Then
                    .ActiveFilter.Remove(.Columns("theta"))
                End If
            Else
                Dim strList() As String = cmb.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(x) x.Value.ToString().Trim()).OfType(Of String).ToArray()
                Dim filterString As String = String.Join(" Or ", strList.Select(Function(x) String.Format("[theta] = '{0}'", x)))
                .ActiveFilter.Add(.Columns("theta"), New ColumnFilterInfo(filterString))
                cmb.BackColor = Color.LightYellow
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rule as the delta handler, applied to the vega column; each Greek filter is
    ''' independent, so the grid shows rows that pass all of them.
    ''' </summary>
    Private Sub ddlvega_EditValueChanged(sender As Object, e As EventArgs) Handles ddlvega.EditValueChanged
        With GridView1
            Dim cmb As DevExpress.XtraEditors.CheckedComboBoxEdit = sender
            Dim SelectedValue As String = cmb.EditValue
            Dim SelectedAll As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
            Dim SelectedNone As Boolean = cmb.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)
            If (SelectedNone Or SelectedAll) = True Then
                cmb.BackColor = Color.WhiteSmoke
                If Not IsNothing(.Columns("vega")) Then
                    .ActiveFilter.Remove(.Columns("vega"))
                End If
            Else
                Dim strList() As String = cmb.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(x) x.Value.ToString().Trim()).OfType(Of String).ToArray()
                Dim filterString As String = String.Join(" Or ", strList.Select(Function(x) String.Format("[vega] = '{0}'", x)))
                .ActiveFilter.Add(.Columns("vega"), New ColumnFilterInfo(filterString))
                cmb.BackColor = Color.LightYellow
            End If
        End With
    End Sub

End Class

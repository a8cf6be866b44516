' Handles three screener-form actions on the shared GridView1 and provides a strike lookup helper.
' Changing the rho picker rebuilds or clears the grid's rho column filter. The preset button
' copies the current filter controls into a PresetFilter and opens the preset dialog with it. The
' export button picks where the data goes in Excel from a setting, then pastes the grid there
' behind a wait screen. GetStrikeForPopulateStrike reads strikes for one symbol prefix from
' _tableData.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports Microsoft.Office.Interop
Imports NorriRia.Functions.UC

Partial Public Class frm_screener_options
    Inherits DevExpress.XtraEditors.XtraForm


    ''' <summary>
    ''' Filters the grid to rows whose rho equals any checked item value; for example, checked
    ''' values 0.1 and 0.2 become "[rho] = '0.1' Or [rho] = '0.2'".
    ''' </summary>
    Private Sub ddlrho_EditValueChanged(sender As Object, e As EventArgs) Handles ddlrho.EditValueChanged
        Dim view As DevExpress.XtraGrid.Views.Base.ColumnView = GridView1
        Dim combobox As CheckedComboBoxEdit = (DirectCast(sender, CheckedComboBoxEdit))

        Dim serverGroups As String = (combobox.EditValue)

        'If everything is selected or unselected, avoid filter expression and just
        'Remove the filter
        If (combobox.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked) _
            Or combobox.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)) Then

            combobox.BackColor = Color.WhiteSmoke 'We re-use a color which is hard-coded in DX
            ' The grid may have no rho column, and removing through a missing column is avoided.
            If (Not IsNothing(view.Columns("rho"))) Then
                view.ActiveFilter.Remove(view.Columns("rho"))
            End If
            Return
        End If

        'Filter the Grid View
        'In this case, the rho values are stored in the CheckedComboBoxEdit Item values
        Dim serverGroupItemsCheckedValue() As String = combobox.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(x) x.Value.ToString().Trim()).OfType(Of String)().ToArray()

        ' Each value is quoted, so the comparison is written against the text form of the value.
        Dim serverGroupEachValue = serverGroupItemsCheckedValue.Select(Function(x) $"[rho] = '{x}'")

        Dim filterExpression = String.Join(" Or ", serverGroupEachValue)

        view.ActiveFilter.Add(view.Columns("rho"), New ColumnFilterInfo(filterExpression, ""))

        ' LightYellow marks that a rho filter is active; the all-or-none branch sets the default
        ' WhiteSmoke instead.
        combobox.BackColor = Color.LightYellow
    End Sub

    ''' <summary>
    ''' Takes a snapshot of the current filter controls and hands it, together with this form and
    ''' the grid, to the preset dialog.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Try
            Dim filter As New PresetFilter()
            Dim str_filter As New StrikeFilterModel()
            Dim colAttributes As New ColumnAttributes()
            'Exp Series
            filter.ExpiryFilter = dd_expirydates.Properties.Items.Where(Function(item) item.CheckState = CheckState.Checked).Select(Function(item) item.Value).ToArray()
            'Option Type
            filter.OptionTypeFilter = ddlOptionType.SelectedItem
            'In $ or on %
            filter.MoneyFilter = MoneyComboBoxEdit.SelectedItem
            'Calll/Put(s)
            filter.CallPutFilter = ComboBoxEdit7.SelectedItem
            'Strikes
            If (NearestStrikeType.Custom.ToString() = StrikeComboBoxEdit.SelectedItem) Then
                ' Only the Custom strike choice keeps the min and max text boxes.
                str_filter.StrikeValue = StrikeComboBoxEdit.SelectedItem
                str_filter.MinimumPercentage = txtminprice.Text
                str_filter.MaximumPercentage = txtmaxprice.Text
                filter.StrikeFilter = str_filter
            Else
                ' Any other strike choice stores empty bounds, so the preset holds just the strike
                ' choice itself.
                str_filter.StrikeValue = StrikeComboBoxEdit.SelectedItem
                str_filter.MinimumPercentage = ""
                str_filter.MaximumPercentage = ""
                filter.StrikeFilter = str_filter
            End If

            filter.RemoveZeroFilter = Me.RemoveZeroContractsCheckEdit.Checked

            Dim view As DevExpress.XtraGrid.Views.Base.ColumnView = GridView1
            Using frm_fil = New frm_preset_filter(filter, Me, GridView1)
                frm_fil.StartPosition = FormStartPosition.CenterParent
                frm_fil.ShowDialog()
            End Using

        Catch ex As Exception
            ' Any failure while building the preset or opening the dialog ends up in this message
            ' box.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses where the export lands from My.Settings.DownloadedDataPlacement, then pastes
    ''' GridView1 into the active sheet.
    ''' </summary>
    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim oSplash As DevExpress.XtraSplashScreen.SplashScreenManager = Nothing
        Try
            ' The free name is worked out before the switch because both the "Sheet" and the "Ask"
            ' paths may need it.
            Dim freeSheetName As String = ExcelHelper.GetFreeSheetName("Option Scanner Data")

            Select Case My.Settings.DownloadedDataPlacement
                Case "Sheet"
                    ExcelHelper.AddAndActivateNewSheet(freeSheetName)

                Case "Selection"
                    ' If the user declines to overwrite cells, the export stops before the splash
                    ' screen exists.
                    If Not CanReplaceCells() Then
                        Exit Sub
                    End If

                    ' With no new sheet, the data starts one row below and one column right of the
                    ' active cell.
                    ExcelHelper.MoveActiveCellTo(1, 1)

                Case "Ask"
                    ' A Yes answer follows the "Sheet" path, and any other answer follows the
                    ' "Selection" path.
                    Dim res = MsgBox("Do you want to place data to a new sheet?", MsgBoxStyle.YesNo, "NorriRia")

                    If (res = MsgBoxResult.Yes) Then
                        ExcelHelper.AddAndActivateNewSheet(freeSheetName)

                    Else
                        If Not CanReplaceCells() Then
                            Exit Sub
                        End If

                        ExcelHelper.MoveActiveCellTo(1, 1)
                    End If
            End Select

            ' Add splash screen
            oSplash = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(SplashScreen1), True, True)
            ' The splash is created only after placement succeeds, which is why the handler below
            ' checks it for Nothing.
            oSplash.SendCommand(SplashScreen1.SplashScreenCommand.SetCaption, "This action may take some time, please wait...")

            'Export this table to active sheet
            ExcelHelper.PasteGridViewToActiveSheetFormula(GridView1)

            ' Close the splash screen
            oSplash.CloseWaitForm()

        Catch exp As Exception
            ' Closes the wait form on failure so it is not left open over the add-in.
            If oSplash IsNot Nothing AndAlso oSplash.IsSplashFormVisible Then
                oSplash.CloseWaitForm()
            End If
            Logging.LogMessageToFile(exp, Nothing)
            MsgBox($"Cannot export data to Excel: {Environment.NewLine}{exp.Message}", , "Add-in error")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Returns sorted distinct strikes for rows whose symbolstring starts with "@" plus x; a null
    ''' strike counts as 0.0. For example, strikes 105, 100 and 105 give [100, 105].
    ''' </summary>
    Private Function GetStrikeForPopulateStrike(ByVal x As String) As Double()
        Dim strikes = _tableData.AsEnumerable().Where(Function(t) t.Field(Of String)("symbolstring").StartsWith($"@{x}")).Select(Function(t) If(t.Field(Of Object)("strike") IsNot Nothing, t.Field(Of Double)("strike"), 0.0)).Distinct()
        Return strikes.OrderBy(Function(t) t).ToArray()
    End Function

End Class

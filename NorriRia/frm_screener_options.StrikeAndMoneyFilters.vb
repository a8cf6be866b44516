' Applies the user's filter choices to the options grid GridView1 and exports the grid to Excel.
' Each selector's handler either removes its column's filter, when the choice is neutral, and
' greys the control, or builds a criteria string, adds it to ActiveFilter and tints the control
' light yellow. Strike and money choices go through SetNonColumnFilters instead. That method
' rebuilds the single NonColumnFilter from both choices, using the per-stock last prices and
' strike lists held by the form in _stocks, _lastPrices and _orderedStockStrikes. The export
' handler picks where to paste from a saved setting, then pastes the grid behind a splash screen.
Imports QuantConnect
Imports QuantConnect.Logging
Imports NorriRia.Constants
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors

Partial Public Class frm_screener_options
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Filters expirydate to the checked dates, plus the earliest one or two expiries when a Top
    ''' entry is checked. For example, with one date and Top1 checked, the filter is an Or of two
    ''' equality terms. If the earliest date is also the checked one, the same term appears twice,
    ''' which leaves the result unchanged.
    ''' </summary>
    Private Sub dd_expirydates_EditValueChanged(sender As Object, e As EventArgs) Handles dd_expirydates.EditValueChanged
        Dim tempColumn As ColumnView = GridView1
        Dim expdd = CType(sender, DevExpress.XtraEditors.CheckedComboBoxEdit)
        ' Refreshes the edit value so that the text searched for Top1 and Top2 below matches the
        ' current check states.
        expdd.RefreshEditValue()
        Dim editValue As String = CType(expdd.EditValue, String)
        Dim isAllChecked = expdd.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
        Dim isAllUnChecked = expdd.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)

        ' Sorted ascending over every item, checked or not, so Top1 and Top2 mean the earliest one
        ' or two expiries. The items hold each date's text, read back here as dates; IsDate drops
        ' items that are not dates, such as the Top entries themselves.
        Dim expiryDates As Date() = expdd.Properties.Items.Select(Function(item) item.Value).Where(Function(x) IsDate(x)).Select(Function(x) CDate(x)).Where(Function(x) x > Date.MinValue).OrderBy(Function(x) x).ToArray
        ' Both extremes mean no filter, so checking every item does not produce a long Or over all
        ' dates. The column's existence is checked before its filter is removed.
        If isAllUnChecked Or isAllChecked Then

            expdd.BackColor = Color.WhiteSmoke
            If Not IsNothing(tempColumn.Columns("expirydate")) Then
                tempColumn.ActiveFilter.Remove(tempColumn.Columns("expirydate"))
            End If
        Else
            ' Only checked items that parse as dates are kept here; Top entries drop out and are
            ' handled through the edit value text instead.
            Dim expiryDateValues = expdd.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked).Select(Function(item) item.Value).Where(Function(x) IsDate(x)).Select(Function(x) CDate(x)).Where(Function(x) x > Date.MinValue)
            Dim negibleDateValues As New List(Of Date)(expiryDateValues)


            ' Top2 is tested first, so when both Top entries are checked the two earliest dates
            ' are added and Top1 adds nothing more.
            If editValue.Contains("Top2") Then
                negibleDateValues.AddRange(expiryDates.Take(2).ToArray)
            ElseIf (editValue.Contains("Top1")) Then
                negibleDateValues.AddRange(expiryDates.Take(1).ToArray)
            End If

            ' Each date is written as yyyy-MM-dd in one equality term, and the terms are joined
            ' with Or.
            Dim syFilterString As String = String.Join(" Or ", negibleDateValues.Select(Function(x) String.Format("[expirydate] = '{0:yyyy-MM-dd}'", x)))
            tempColumn.ActiveFilter.Add(tempColumn.Columns("expirydate"), New ColumnFilterInfo(syFilterString, ""))
            expdd.BackColor = Color.LightYellow
        End If

    End Sub

    ''' <summary>
    ''' Option type selector. "Any" removes the type filter, while Weekly and Monthly filter on the
    ''' names of OptionType.WEEK and OptionType.STAN. sender is used late-bound, so EditValue and
    ''' BackColor are resolved at run time.
    ''' </summary>
    Private Sub ComboBoxEdit2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlOptionType.SelectedIndexChanged
        Dim tempColumn As ColumnView = GridView1
        If sender.EditValue = "Any" Then
            sender.BackColor = Color.WhiteSmoke
            tempColumn.ActiveFilter.Remove(tempColumn.Columns("type"))
        Else
            ' Any other text leaves this empty, and the empty filter is still added.
            Dim filter As String = String.Empty
            sender.BackColor = Color.LightYellow
            If sender.EditValue = "Weekly" Then
                ' For example, Weekly gives [type] = 'WEEK', because an enum's ToString returns
                ' its member name.
                filter = String.Format("[type] = '{0}'", OptionType.WEEK.ToString)
            ElseIf sender.EditValue = "Monthly" Then
                filter = String.Format("[type] = '{0}'", OptionType.STAN.ToString)
            End If
            tempColumn.ActiveFilter.Add(tempColumn.Columns("type"), New ColumnFilterInfo(filter, ""))
        End If
    End Sub

    Private Sub ddlStock_EditValueChanged(sender As Object, e As EventArgs) Handles ddlStock.EditValueChanged
        Dim tempColumn As ColumnView = GridView1
        Dim ddlControl As DevExpress.XtraEditors.CheckedComboBoxEdit = CType(sender, DevExpress.XtraEditors.CheckedComboBoxEdit)
        Dim editValue As String = CType(ddlControl.EditValue, String)
        Dim isAllChecked = ddlControl.Properties.Items.All(Function(x) x.CheckState = CheckState.Checked)
        Dim isAllUnChecked = ddlControl.Properties.Items.All(Function(x) x.CheckState = CheckState.Unchecked)

        If isAllUnChecked Or isAllChecked Then
            ddlControl.BackColor = Color.WhiteSmoke

            If Not IsNothing(tempColumn.Columns("symbolstring")) Then
                tempColumn.ActiveFilter.Remove(tempColumn.Columns("symbolstring"))
            End If
        Else
            Dim ddlValue = ddlControl.Properties.Items.Where(Function(x) x.CheckState = CheckState.Checked)
            ' Each checked item's value is taken as trimmed text before it goes into the pattern.
            Dim strings = ddlValue.Select(Function(x) CType(x, ListBoxItem).Value.ToString.Trim).OfType(Of String).ToArray

            Dim contains = strings.Select(Function(x) String.Format("[symbolstring] Like '%@{0}%'", x))
            Dim syFilterString As String = String.Join(" Or ", contains)
            tempColumn.ActiveFilter.Add(tempColumn.Columns("symbolstring"), New ColumnFilterInfo(syFilterString, ""))
            ddlControl.BackColor = Color.LightYellow
        End If
    End Sub

    ''' <summary>
    ''' Export. The placement comes from My.Settings.DownloadedDataPlacement: Sheet, Selection, or
    ''' Ask (prompt the user).
    ''' </summary>
    Private Sub SendToExcelButton_Click(sender As Object, e As EventArgs) Handles SendToExcelButton.Click
        Try

            ' The free sheet name is worked out up front, because both the Sheet and Ask paths may
            ' need it.
            Dim sheetName As String = ExcelHelper.GetFreeSheetName("Option Scanner Data")
            ' Any other setting value skips this block, so the paste lands at the current active
            ' cell unmoved.
            Select Case My.Settings.DownloadedDataPlacement
                Case "Sheet"
                    ExcelHelper.AddAndActivateNewSheet(sheetName)
                Case "Selection"
                    ' When CanReplaceCells returns False, Exit Try skips the whole export without
                    ' any message.
                    If Not CanReplaceCells() Then
                        Exit Try
                    Else
                        ' Placement starts one row below and one column right of the active
                        ' cell.
                        ExcelHelper.MoveActiveCellTo(1, 1)
                    End If
                Case "Ask"
                    Dim response As MsgBoxResult = MsgBox("Do you want to place data to a new sheet?", MsgBoxStyle.YesNo, "NorriRia")

                    If response = MsgBoxResult.Yes Then
                        ExcelHelper.AddAndActivateNewSheet(sheetName)
                    ElseIf Not CanReplaceCells() Then
                        Exit Try
                    Else
                        ExcelHelper.MoveActiveCellTo(1, 1)
                    End If
            End Select
            ' The splash screen stays up for the length of the paste and is closed after
            ' PasteGridViewToActiveSheetFormula returns.
            Dim splash = New SplashScreenManager(Me, GetType(SplashScreen1), True, True)
            splash.SendCommand(SplashScreen1.SplashScreenCommand.SetCaption, "This action may take some time, please wait...")
            ExcelHelper.PasteGridViewToActiveSheetFormula(GridView1)
            splash.CloseWaitForm()

        Catch ex As Exception
            ' Any failure in placement or pasting is logged and shown to the user; nothing is
            ' rethrown.
            Logging.LogMessageToFile(ex, Nothing)
            MsgBox(String.Format("Cannot export data to Excel: {0}{1}", Environment.NewLine, ex.Message), MsgBoxStyle.OkOnly, "Add-in error")
        End Try
    End Sub

    Private Sub RemoveZeroContractsCheckEdit_CheckedChanged(sender As Object, e As EventArgs) Handles RemoveZeroContractsCheckEdit.CheckedChanged
        ' The volume filtering itself lives in SetFiltersForContractVolume.
        SetFiltersForContractVolume()
    End Sub

    Private Sub StrikeComboBoxEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StrikeComboBoxEdit.SelectedIndexChanged
        ' Strike and money share this refresh because NonColumnFilter holds both parts in one
        ' expression, so changing either one rebuilds the whole. GetCustomFilterStrike runs after
        ' the rebuild.
        SetNonColumnFilters()
        GetCustomFilterStrike()
    End Sub

    Private Sub MoneyComboBoxEdit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MoneyComboBoxEdit.SelectedIndexChanged
        SetNonColumnFilters()
        GetCustomFilterStrike()
    End Sub


    ''' <summary>
    ''' Overwrites NonColumnFilter; when both parts are empty it becomes an empty string, clearing
    ''' it. GetNearestStrikeFilter also shows or hides the custom strike inputs as a side effect.
    ''' </summary>
    Public Sub SetNonColumnFilters()
        Dim tempColumn As ColumnView = GridView1
        Dim moneyFilter = GetMoneyFilter()
        Dim nearestStrikeFilter = GetNearestStrikeFilter()

        ' Parentheses keep each part's internal Or terms from binding to the And between them. An
        ' empty part (Any, or Custom before its range is applied) is left out.
        Dim ext As String = String.Join(" and ", New String() {nearestStrikeFilter, moneyFilter}.Where(Function(x) Not String.IsNullOrEmpty(x)).Select(Function(x) String.Format("({0})", x)))

        tempColumn.ActiveFilter.NonColumnFilter = ext
    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns a String as Object. SelectedIndex is cast to
    ''' MoneyOption, so the combo's item order must match the enum's order.
    ''' </summary>
    Private Function GetMoneyFilter()
        Dim result As String = String.Empty
        Dim selectedMoneyOption As MoneyOption = MoneyComboBoxEdit.SelectedIndex
        If selectedMoneyOption <> MoneyOption.Any Then
            Dim allStocksFilter As New List(Of String)
            Select Case selectedMoneyOption
                Case MoneyOption.InTheMoney
                    For Each stockStr In _stocks
                        Dim lastPrice As Double = _lastPrices(stockStr)
                        ' In-the-money example: with a last price of 50, calls with strike below
                        ' 50 and puts with strike above 50 pass; a strike of exactly 50 is neither
                        ' in nor out of the money. InvariantCulture writes 50.5 with a dot
                        ' whatever the machine's locale is.
                        Dim filterCall As String = String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [callput] = 'Call' and [strike] < {1})", stockStr, lastPrice)
                        Dim filterPut As String = String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [callput] = 'Put' and [strike] > {1})", stockStr, lastPrice)
                        allStocksFilter.Add(String.Format("({0} or {1})", filterCall, filterPut))
                    Next
                Case MoneyOption.OutOfTheMoney
                    For Each stockStr In _stocks
                        Dim lastPrice As Double = _lastPrices(stockStr)
                        Dim filterCall As String = String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [callput] = 'Call' and [strike] > {1})", stockStr, lastPrice)
                        Dim filterPut As String = String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [callput] = 'Put' and [strike] < {1})", stockStr, lastPrice)
                        allStocksFilter.Add(String.Format("({0} or {1})", filterCall, filterPut))
                    Next
            End Select
            ' Per-stock groups are joined with or. An empty _stocks list, or a value outside both
            ' cases, yields "", which SetNonColumnFilters leaves out.
            result = String.Join(" or ", allStocksFilter)
        End If

        Return result
    End Function

    ''' <summary>
    ''' Maps the selection to a filterIndex: 1 to 10 for one to ten strikes above the price, 11 to
    ''' 20 for one to ten below. SelectedIndex is cast to the enum, so item order must match. Only
    ''' Custom shows the range inputs; Custom adds no rules here, so it returns "".
    ''' </summary>
    Private Function GetNearestStrikeFilter() As String

        Dim strikeIndex As NearestStrikeType = StrikeComboBoxEdit.SelectedIndex

        If strikeIndex = NearestStrikeType.Any Then
            HideStrikeCustomeFiter()
            Return String.Empty
        End If

        Dim filters As New List(Of String)

        Select Case strikeIndex
            Case NearestStrikeType.Custom
                ShowStrikeCustomeFiter()
            Case NearestStrikeType.OneStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                ' The percentages are passed as 0 and go unused, because no index here exceeds 20.
                filters = GetStockRulesForStrike(1, filters, 0, 0)
            Case NearestStrikeType.TwoStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(2, filters, 0, 0)
            Case NearestStrikeType.ThreeStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(3, filters, 0, 0)
            Case NearestStrikeType.FourStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(4, filters, 0, 0)
            Case NearestStrikeType.FiveStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(5, filters, 0, 0)
            Case NearestStrikeType.SixStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(6, filters, 0, 0)
            Case NearestStrikeType.SevenStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(7, filters, 0, 0)
            Case NearestStrikeType.EightStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(8, filters, 0, 0)
            Case NearestStrikeType.NineStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(9, filters, 0, 0)
            Case NearestStrikeType.TenStrikeAboveUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(10, filters, 0, 0)
            Case NearestStrikeType.OneStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(11, filters, 0, 0)
            Case NearestStrikeType.TwoStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(12, filters, 0, 0)
            Case NearestStrikeType.ThreeStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(13, filters, 0, 0)
            Case NearestStrikeType.FourStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(14, filters, 0, 0)
            Case NearestStrikeType.FiveStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(15, filters, 0, 0)
            Case NearestStrikeType.SixStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(16, filters, 0, 0)
            Case NearestStrikeType.SevenStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(17, filters, 0, 0)
            Case NearestStrikeType.EightStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(18, filters, 0, 0)
            Case NearestStrikeType.NineStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(19, filters, 0, 0)
            Case NearestStrikeType.TenStrikeBelowUnderlyingPrice
                HideStrikeCustomeFiter()
                filters = GetStockRulesForStrike(20, filters, 0, 0)
        End Select

        ' No rules gives "", so the strike part is left out of the combined filter.
        Return String.Join(" Or ", filters)
    End Function

    ''' <summary>
    ''' Appends to rules and returns the same list. Index 1 to 10 takes the first n strikes above
    ''' the last price, 11 to 20 takes the first n minus 10 below it, and above 20 takes every
    ''' strike within a percentage band. Zero or negative leaves rules unchanged.
    ''' </summary>
    Private Function GetStockRulesForStrike(filterIndex As Integer, rules As List(Of String), Optional abovePercentage As Double = 0, Optional belowPercentage As Double = 0) As List(Of String)

        If filterIndex > 0 And filterIndex < 11 Then
            For Each stockStr In _stocks
                Dim lastPrice As Double = _lastPrices(stockStr)
                ' Example: last price 52, strikes 45, 50, 55, 60, 65, index 2 gives 55 and 60,
                ' which are the nearest ones when the stored list is ascending. A strike equal to
                ' the price is excluded, and fewer strikes than n simply yields fewer terms.
                Dim filters = _orderedStockStrikes(stockStr).Where(Function(x) x > lastPrice).Take(filterIndex).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filters)
            Next
        ElseIf filterIndex > 10 And filterIndex < 21 Then
            For Each stockStr In _stocks
                Dim lastPrice As Double = _lastPrices(stockStr)
                ' Sorted descending so the nearest strikes below come first: with the same
                ' strikes, index 12 gives 50 and 45.
                Dim filters = _orderedStockStrikes(stockStr).OrderByDescending(Function(x) x).Where(Function(x) x < lastPrice).Take(filterIndex - 10).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filters)
            Next
        ElseIf filterIndex > 20 Then
            For Each stockStr In _stocks

                Dim lastPrice As Double = _lastPrices(stockStr)
                ' Example: price 100 with 5 above and 5 below gives strikes from 100 to 105 and
                ' from 95 up to just under 100. Here a strike equal to the price falls in the
                ' upper band, unlike in the index bands.
                Dim abovePrice = lastPrice + (lastPrice * (abovePercentage / 100))
                Dim belowPrice = lastPrice - (lastPrice * (belowPercentage / 100))

                Dim filtersGtLastP = _orderedStockStrikes(stockStr).Where(Function(x) x >= lastPrice AndAlso x <= abovePrice).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filtersGtLastP)

                Dim filtersLtLastP = _orderedStockStrikes(stockStr).OrderByDescending(Function(x) x).Where(Function(x) x < lastPrice AndAlso x >= belowPrice).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filtersLtLastP)

            Next
        End If


        Return rules
    End Function

    ''' <summary>
    ''' Same as the first two bands of GetStockRulesForStrike but without the percentage band, so an
    ''' index above 20 returns rules unchanged.
    ''' </summary>
    Private Function GetCustomStockRulesForStrike(filterIndex As Integer, rules As List(Of String)) As List(Of String)

        If filterIndex > 0 And filterIndex < 11 Then
            For Each stockStr In _stocks
                Dim lastPrice As Double = _lastPrices(stockStr)
                Dim filters = _orderedStockStrikes(stockStr).Where(Function(x) x > lastPrice).Take(filterIndex).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filters)
            Next
        ElseIf filterIndex > 10 And filterIndex < 21 Then
            For Each stockStr In _stocks
                Dim lastPrice As Double = _lastPrices(stockStr)
                Dim filters = _orderedStockStrikes(stockStr).OrderByDescending(Function(x) x).Where(Function(x) x < lastPrice).Take(filterIndex - 10).Select(Function(x) String.Format(Globalization.CultureInfo.InvariantCulture, "([symbolstring] Like '%@{0}%' and [strike] = {1})", stockStr, x))
                rules.AddRange(filters)
            Next
        End If
        Return rules
    End Function

    ''' <summary>
    ''' Shows the custom range inputs. An empty box gets "5" so both ends hold a value when shown,
    ''' and text already entered is kept.
    ''' </summary>
    Private Sub ShowStrikeCustomeFiter()
        If String.IsNullOrEmpty(txtminprice.Text) Then
            txtminprice.Text = "5"
        End If

        If String.IsNullOrEmpty(txtmaxprice.Text) Then
            txtmaxprice.Text = "5"
        End If

        LayoutControlItem19.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        LayoutControlItem20.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        LayoutControlItem18.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        EmptySpaceItem4.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always
        SimpleLabelItem1.Visibility = DevExpress.XtraLayout.Utils.LayoutVisibility.Always

        txtmaxprice.Visible = True
        txtminprice.Visible = True

    End Sub

End Class

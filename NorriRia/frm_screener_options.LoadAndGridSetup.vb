' Builds an options screener form in which a grid of option rows is filtered through checked
' drop-downs. The constructor stores the option table and a per-symbol price dictionary, and the
' Load handler reads both. Load binds the grid, fills the expiry, stock and Greek drop-downs from
' the data, applies colour rules and the default column layout, and then fills the strike-type
' list. The Greek drop-downs and the callput filter both read columns of the same table bound to
' GridView1.
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid

Partial Public Class frm_screener_options
    Inherits DevExpress.XtraEditors.XtraForm

    Public Sub New(data As DataTable, ByVal lastPrices As Dictionary(Of String, Double))

        ' This call is required by the designer.
        InitializeComponent()
        ' Kept in fields because the Load handler, not the constructor, binds the grid and builds
        ' the filter lists.
        _tableData = data
        _lastPrices = lastPrices
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frm_screener_options_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Makes saved or restored layouts include data settings such as filters and sorting,
            ' not just column arrangement.
            Me.GridView1.OptionsLayout.StoreDataSettings = True

            Me.GridControl1.DataSource = _tableData
            _stocks = _lastPrices.Select(Function(x) x.Key).Distinct.ToArray
            ' Each stock symbol is mapped to the result of GetStrikeForPopulateStrike, computed
            ' once at load time.
            _orderedStockStrikes = _stocks.ToDictionary(Function(x) x, Function(x) GetStrikeForPopulateStrike(x))
            ' Expiry strings are parsed to dates before Distinct and OrderBy, so they sort by date
            ' rather than alphabetically. They are then shown in a form such as "March 05, 2024".
            Dim expiryDates As String() = (From r As DataRow In _tableData Select DateTime.Parse(r.Field(Of String)("expirydate")) Distinct).OrderBy(Function(t) t).Select(Function(t) t.ToString("MMMM dd, yyyy")).ToArray
            InitCheckedComboBoxEdit(dd_expirydates, expiryDates)
            InitCheckedComboBoxEdit(ddlStock, _stocks)

            ' Passing Double? lets rows with a missing Greek through Field without an exception. A
            ' missing value's ToString gives an empty string and sorts first, so values 0.5, null,
            ' 0.3 become "", "0.3", "0.5".
            InitCheckedComboBoxEdit(Of Double?)(ddldelta, "delta")
            InitCheckedComboBoxEdit(Of Double?)(ddlgamma, "gamma")
            InitCheckedComboBoxEdit(Of Double?)(ddlrho, "rho")
            InitCheckedComboBoxEdit(Of Double?)(ddlvega, "vega")
            InitCheckedComboBoxEdit(Of Double?)(ddltheta, "theta")

            ' This runs before SetDefaultColumnsVisibility, which then resets every column, so
            ' only the format rules and left-fixing from this step survive.
            AddColumnFormatRules()
            GridView1.OptionsSelection.MultiSelectMode = GridMultiSelectMode.CheckBoxRowSelect
            SetDefaultColumnsVisibility()
            PopulateStrikeComboBox()
        Catch ex As Exception
            ' Hiding the form and deferring Close with BeginInvoke lets the Load handler return
            ' before the form is closed.
            logging.LogMessageToFile(ex, Nothing)
            MsgBox("Could not get the technical indicator definitions and categories." + _
                      " Please report this message to support@vendor.example",
                           MsgBoxStyle.SystemModal)
            Me.Opacity = 0
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
        End Try

    End Sub
    Private Sub PopulateStrikeComboBox()
        StrikeComboBoxEdit.Properties.Items.Clear()
        Dim types As Type = GetType(NearestStrikeType)

        Dim strikeTypes As String() = System.Enum.GetValues(types).Cast(Of NearestStrikeType).ToArray.Select(Function(x) x.ToDescriptionString).ToArray()
        StrikeComboBoxEdit.Properties.Items.AddRange(strikeTypes)
        StrikeComboBoxEdit.SelectedIndex = 0
    End Sub
    Private Sub InitCheckedComboBoxEdit(Of TColumnType)(control As DevExpress.XtraEditors.CheckedComboBoxEdit, columnName As String)
        ' Field throws if the column's stored type cannot convert to TColumnType.
        Dim items As String() = _tableData.AsEnumerable.Select(Function(r) r.Field(Of TColumnType)(columnName)).Distinct.ToArray.
                                     OrderBy(Function(x) x).Select(Function(t) t.ToString).ToArray
        InitCheckedComboBoxEdit(control, items)
    End Sub

    Private Sub InitCheckedComboBoxEdit(control As DevExpress.XtraEditors.CheckedComboBoxEdit, items As String())
        control.Properties.Items.AddRange(items)
        ' Checked items are joined with ';' in the edit value, for example "AAPL;MSFT".
        control.Properties.SeparatorChar = ";"c
    End Sub
    Private Sub AddColumnFormatRules()
        Dim col As Object
        For Each col In GridView1.Columns
            ' col is declared as Object, so FieldName, fixed and visible are resolved by late
            ' binding at run time.
            If Not publicvars.columnTypeDict.ContainsKey(col.FieldName) Then Continue For
            If publicvars.columnTypeDict(col.FieldName) Is GetType(Double) Then

                Dim formatRule As GridFormatRule = New GridFormatRule()
                ' Each Double column gets its own scale: the lowest values are shaded red, the
                ' middle ones white and the highest green.
                formatRule.Rule = New DevExpress.XtraEditors.FormatConditionRule3ColorScale With {.PredefinedName = "Red, White, Green"}
                formatRule.Column = col
                Me.GridView1.FormatRules.Add(formatRule)
            End If

            If publicvars.columnTypeDict(col.FieldName) Is GetType(String) Then
                col.fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
            Else
                col.visible = False

            End If
        Next
    End Sub
    Private Sub SetDefaultColumnsVisibility()
        Dim col As GridColumn
        For Each col In Me.GridView1.Columns
            col.Visible = False
            ' Giving a column a VisibleIndex of 0 or more shows it again, so only the columns
            ' listed below reappear, in that order.
            col.VisibleIndex = -1
        Next

        Me.GridView1.Columns("symbolstring").VisibleIndex = 1
        Me.GridView1.Columns("callput").VisibleIndex = 2
        Me.GridView1.Columns("expirydate").VisibleIndex = 3
        Me.GridView1.Columns("strike").VisibleIndex = 4
        Me.GridView1.Columns("Underlying").VisibleIndex = 5
        Me.GridView1.Columns("UnderlyingPrice").VisibleIndex = 6
        Me.GridView1.Columns("bid").VisibleIndex = 7
        Me.GridView1.Columns("ask").VisibleIndex = 8
        Me.GridView1.Columns("last").VisibleIndex = 9
        Me.GridView1.Columns("delta").VisibleIndex = 10
        Me.GridView1.Columns("gamma").VisibleIndex = 11
        Me.GridView1.Columns("theta").VisibleIndex = 12
        Me.GridView1.Columns("rho").VisibleIndex = 13
        Me.GridView1.Columns("vega").VisibleIndex = 14
        Me.GridView1.Columns("Spread").VisibleIndex = 15

        Me.GridView1.Columns("type").Visible = False
        Me.GridView1.Columns("lastquotedatetime").Visible = False
        Me.GridView1.OptionsView.ShowAutoFilterRow = False
        GridView1.Columns("expirydate").SortOrder = DevExpress.Data.ColumnSortOrder.Ascending
    End Sub
    Private Sub ComboBoxEdit7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxEdit7.SelectedIndexChanged
        Dim View As DevExpress.XtraGrid.Views.Base.ColumnView = GridView1
        ' Choosing "Any" removes only the callput column filter and leaves filters on other
        ' columns in place.
        If sender.EditValue = "Any" Then
            sender.BackColor = Color.WhiteSmoke
            View.ActiveFilter.Remove(View.Columns("callput"))
        Else
            sender.BackColor = Color.LightYellow
            ' For example, an EditValue of "C" produces "[callput] = 'C'".
            Dim criteria As String = String.Format("[callput] = '{0}'", sender.EditValue.ToString)
            View.ActiveFilter.Add(View.Columns("callput"), New DevExpress.XtraGrid.Columns.ColumnFilterInfo(criteria, "Any"))
        End If

    End Sub

End Class

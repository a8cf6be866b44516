// Stand-in for DevExpress.XtraGrid (DevExpress WinForms suite, not served): GridControl is a DataGridView
// that shows the rows of its DataSource through its MainView, a GridView that filters, sorts and gives
// the values the code reads by row handle and column.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

namespace DevExpress.XtraGrid
{
    public class EmbeddedNavigator { public Padding Margin { get; set; } }

    public class GridControl : DataGridView, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        public GridControl()
        {
            // The grid is read-only with no row adding or deleting, whatever the view's
            // OptionsBehavior says; in DevExpress a GridView is editable by default.
            VirtualMode = true; ReadOnly = true; AllowUserToAddRows = false; AllowUserToDeleteRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect; RowHeadersVisible = false; AutoGenerateColumns = false;
            BackgroundColor = SystemColors.Window;
            MainView = new GridView();
        }
        public List<BaseView> ViewCollection { get; } = new List<BaseView>();
        BaseView mainView;
        public BaseView MainView
        {
            get { return mainView; }
            set { mainView = value; if (value != null) { value.GridControl = this; if (!ViewCollection.Contains(value)) ViewCollection.Add(value); } }
        }
        object dataSource;
        /// <summary>The rows shown: a DataTable, DataView or any list of objects.</summary>
        public new object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; (MainView as ColumnView)?.OnDataSourceChanged(); }
        }
        public new string DataMember { get; set; }
        public EmbeddedNavigator EmbeddedNavigator { get; } = new EmbeddedNavigator();
        public bool UseEmbeddedNavigator { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public new void BeginInit() { }
        public new void EndInit() { }
        protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
        {
            base.OnCellValueNeeded(e);
            var view = MainView as ColumnView;
            if (view == null) return;
            var col = Columns[e.ColumnIndex].Tag as GridColumn;
            if (col != null) e.Value = col.DisplayFormat.Format(view.GetRowCellValue(e.RowIndex, col));
        }
        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            base.OnColumnHeaderMouseClick(e);
            var view = MainView as ColumnView;
            var col = Columns[e.ColumnIndex].Tag as GridColumn;
            if (view == null || col == null || !col.OptionsColumn.AllowSort) return;
            var order = col.SortOrder == ColumnSortOrder.Ascending ? ColumnSortOrder.Descending : ColumnSortOrder.Ascending;
            view.BeginSort();
            // Every other column's sort is cleared on each header click, unlike DevExpress, where
            // a Shift+click adds the column to the sort already in place.
            foreach (var c in view.Columns) c.SortOrder = ColumnSortOrder.None;
            col.SortOrder = order;
            view.EndSort();
        }
        protected override void OnCurrentCellChanged(EventArgs e) { base.OnCurrentCellChanged(e); (MainView as ColumnView)?.OnCurrentRowChanged(); }
        protected override void OnSelectionChanged(EventArgs e) { base.OnSelectionChanged(e); (MainView as ColumnView)?.OnSelectionChanged(); }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public enum FixedStyle { None, Left, Right }
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }

    public class OptionsColumn
    {
        public bool AllowEdit { get; set; } = true;
        public bool ReadOnly { get; set; }
        public bool AllowFocus { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowMove { get; set; } = true;
        public bool AllowSize { get; set; } = true;
        public bool FixedWidth { get; set; }
        public bool ShowInCustomizationForm { get; set; } = true;
        public DefaultBoolean AllowMerge { get; set; }
        public DefaultBoolean AllowGroup { get; set; }
    }
    public class OptionsColumnFilter
    {
        public bool AllowFilter { get; set; } = true;
        public bool AllowAutoFilter { get; set; } = true;
        public DefaultBoolean AllowFilterModeChanging { get; set; }
    }

    /// <summary>A column filter: criteria in the DataColumn expression syntax, such as "[strike] > 5".</summary>
    public class ColumnFilterInfo
    {
        public ColumnFilterInfo() : this("", "") { }
        public ColumnFilterInfo(string filterString) : this(filterString, "") { }
        public ColumnFilterInfo(string filterString, string displayText) { FilterString = filterString ?? ""; DisplayText = displayText; }
        public string FilterString { get; }
        public string DisplayText { get; }
    }

    public class GridColumn
    {
        internal ColumnView view;
        int pendingIndex = -1;
        public string FieldName { get; set; } = "";
        public string Caption { get; set; } = "";
        public string Name { get; set; } = "";
        public int Width { get; set; } = 75;
        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
        public OptionsColumnFilter OptionsFilter { get; } = new OptionsColumnFilter();
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public FixedStyle Fixed { get; set; }
        public UnboundColumnType UnboundType { get; set; }
        public object ColumnEdit { get; set; }
        public object Tag { get; set; }
        public string ToolTip { get; set; }
        public ColumnView View { get { return view; } }
        public int AbsoluteIndex { get { return view == null ? -1 : view.Columns.IndexOf(this); } }
        ColumnSortOrder sortOrder;
        public ColumnSortOrder SortOrder { get { return sortOrder; } set { sortOrder = value; view?.OnLayoutChanged(true); } }
        public int VisibleIndex
        {
            get { return view == null ? pendingIndex : view.VisibleColumns.IndexOf(this); }
            set { if (view == null) pendingIndex = value; else view.SetVisibleIndex(this, value); }
        }
        public bool Visible
        {
            get { return VisibleIndex >= 0; }
            set { if (value != Visible) VisibleIndex = value ? int.MaxValue : -1; }
        }
        internal int PendingIndex { get { return pendingIndex; } }
        public ColumnFilterInfo FilterInfo
        {
            get { ColumnFilterInfo f = null; view?.ActiveFilter.TryGet(this, out f); return f ?? new ColumnFilterInfo(); }
            set { view?.ActiveFilter.Add(this, value); }
        }
        public override string ToString() { return string.IsNullOrEmpty(Caption) ? FieldName : Caption; }
    }

    public class GridColumnCollection : Collection<GridColumn>
    {
        readonly ColumnView view;
        internal GridColumnCollection(ColumnView view) { this.view = view; }
        public GridColumn this[string fieldName] { get { return this.FirstOrDefault(c => c.FieldName == fieldName) ?? this.FirstOrDefault(c => c.Name == fieldName); } }
        public void AddRange(GridColumn[] columns) { foreach (var c in columns) Add(c); }
        internal void AddVisible(string fieldName) { var c = new GridColumn { FieldName = fieldName, Caption = fieldName }; Add(c); c.Visible = true; }
        protected override void InsertItem(int index, GridColumn item)
        {
            base.InsertItem(index, item);
            item.view = view;
            if (item.PendingIndex >= 0) view.SetVisibleIndex(item, item.PendingIndex);
        }
        protected override void RemoveItem(int index) { view.VisibleColumns.Remove(this[index]); this[index].view = null; base.RemoveItem(index); view.OnLayoutChanged(false); }
        protected override void ClearItems() { view.VisibleColumns.Clear(); foreach (var c in this) c.view = null; base.ClearItems(); view.OnLayoutChanged(false); }
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public enum ShowFilterPanelMode { Default, ShowAlways, Never }

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prevFocusedRowHandle, int focusedRowHandle) { PrevFocusedRowHandle = prevFocusedRowHandle; FocusedRowHandle = focusedRowHandle; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    /// <summary>The filters of a view by column, and one filter over the whole row.</summary>
    public class ViewFilter
    {
        readonly ColumnView view;
        readonly Dictionary<GridColumn, ColumnFilterInfo> filters = new Dictionary<GridColumn, ColumnFilterInfo>();
        string nonColumnFilter = "";
        internal ViewFilter(ColumnView view) { this.view = view; }
        public void Add(GridColumn column, ColumnFilterInfo filter)
        {
            if (column == null) return;
            if (filter == null || filter.FilterString.Length == 0) filters.Remove(column); else filters[column] = filter;
            view.RefreshData();
        }
        public void Remove(GridColumn column) { if (column != null && filters.Remove(column)) view.RefreshData(); }
        public string NonColumnFilter { get { return nonColumnFilter; } set { nonColumnFilter = value ?? ""; view.RefreshData(); } }
        internal bool TryGet(GridColumn c, out ColumnFilterInfo f) { return filters.TryGetValue(c, out f); }
        internal IEnumerable<string> Expressions
        {
            get
            {
                foreach (var f in filters.Values) yield return f.FilterString;
                if (nonColumnFilter.Trim().Length > 0) yield return nonColumnFilter;
            }
        }
    }

    public class BaseView : Component, ISupportInitialize
    {
        public GridControl GridControl { get; set; }
        public string Name { get; set; } = "";
        public void BeginInit() { }
        public void EndInit() { }
        public virtual void RefreshData() { }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing here, unlike DevExpress, where they hold back
        /// redrawing of the view until the matching EndUpdate; in this stub only BeginSort and
        /// EndSort defer any work.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
    }

    /// <summary>The rows of the grid's DataSource after the active filter and the column sort, by row handle 0..DataRowCount-1.</summary>
    public class ColumnView : BaseView
    {
        public ColumnView() { Columns = new GridColumnCollection(this); ActiveFilter = new ViewFilter(this); }
        public GridColumnCollection Columns { get; }
        public List<GridColumn> VisibleColumns { get; } = new List<GridColumn>();
        public ViewFilter ActiveFilter { get; }
        List<object> rows = new List<object>();
        int sortLock;
        string findFilterText = "";
        public string FindFilterText { get { return findFilterText; } set { findFilterText = value ?? ""; RefreshData(); } }

        internal void OnDataSourceChanged()
        {
            if (Columns.Count == 0) PopulateColumns();
            RefreshData();
        }

        /// <summary>Makes a visible column for each field of the data source.</summary>
        void PopulateColumns()
        {
            Columns.Clear();
            foreach (var f in FieldNames(GridControl?.DataSource)) Columns.AddVisible(f);
        }

        static IEnumerable<string> FieldNames(object source)
        {
            var table = AsTable(source);
            if (table != null) return table.Columns.Cast<DataColumn>().Select(c => c.ColumnName);
            var list = source as System.Collections.IEnumerable;
            if (list == null) return Enumerable.Empty<string>();
            var type = source.GetType().IsArray ? source.GetType().GetElementType()
                : source.GetType().GetInterfaces().Concat(new[] { source.GetType() }).Where(i => i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>)).Select(i => i.GetGenericArguments()[0]).FirstOrDefault();
            if (type == null) { var first = list.Cast<object>().FirstOrDefault(); if (first == null) return Enumerable.Empty<string>(); type = first.GetType(); }
            return TypeDescriptor.GetProperties(type).Cast<PropertyDescriptor>().Select(p => p.Name);
        }

        static DataTable AsTable(object source)
        {
            if (source is DataTable) return (DataTable)source;
            // A DataView is read through its Table, so the DataView's own RowFilter and Sort are
            // not applied, unlike DevExpress, which shows the rows the DataView exposes.
            if (source is DataView) return ((DataView)source).Table;
            // A DataSet always gives its first table here and DataMember is never read, unlike
            // DevExpress, which takes the table named by DataMember.
            if (source is DataSet && ((DataSet)source).Tables.Count > 0) return ((DataSet)source).Tables[0];
            return null;
        }

        /// <summary>The value of one field of a row: a DataRow's column or an object's property.</summary>
        public static object FieldValue(object row, string field)
        {
            if (row == null || string.IsNullOrEmpty(field)) return null;
            var dr = row as DataRow ?? (row as DataRowView)?.Row;
            if (dr != null) return dr.Table.Columns.Contains(field) ? (dr[field] == DBNull.Value ? null : dr[field]) : null;
            var props = TypeDescriptor.GetProperties(row);
            var p = props.Find(field, false) ?? props.Find(field, true);
            return p?.GetValue(row);
        }

        public override void RefreshData()
        {
            if (sortLock > 0) return;
            var source = GridControl?.DataSource;
            var table = AsTable(source);
            IEnumerable<object> all;
            // Column filters and NonColumnFilter reach only a table source, through
            // DataTable.Select; a plain list is shown unfiltered, whereas DevExpress filters any
            // data source.
            if (table != null)
            {
                var filter = string.Join(" And ", ActiveFilter.Expressions.Where(x => x.Length > 0).Select(x => "(" + x + ")"));
                all = table.Select(filter);
            }
            else
                all = (source as System.Collections.IEnumerable)?.Cast<object>() ?? Enumerable.Empty<object>();
            if (findFilterText.Trim().Length > 0)
            {
                var words = findFilterText.Trim().Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                var cols = VisibleColumns.ToList();
                all = all.Where(r => words.All(w => cols.Any(c => Convert.ToString(FieldValue(r, c.FieldName)).IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)));
            }
            IOrderedEnumerable<object> sorted = null;
            foreach (var c in Columns.Where(c => c.SortOrder != ColumnSortOrder.None))
            {
                var col = c; Func<object, object> key = r => FieldValue(r, col.FieldName);
                var cmp = Comparer<object>.Create(CompareValues);
                sorted = sorted == null
                    ? (c.SortOrder == ColumnSortOrder.Ascending ? all.OrderBy(key, cmp) : all.OrderByDescending(key, cmp))
                    : (c.SortOrder == ColumnSortOrder.Ascending ? sorted.ThenBy(key, cmp) : sorted.ThenByDescending(key, cmp));
            }
            rows = (sorted ?? all).ToList();
            OnLayoutChanged(false);
        }

        static int CompareValues(object a, object b)
        {
            if (a == null) return b == null ? 0 : -1;
            if (b == null) return 1;
            if (a.GetType() == b.GetType() && a is IComparable) return ((IComparable)a).CompareTo(b);
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture);
        }

        internal void SetVisibleIndex(GridColumn column, int index)
        {
            VisibleColumns.Remove(column);
            if (index >= 0) VisibleColumns.Insert(Math.Min(index, VisibleColumns.Count), column);
            OnLayoutChanged(false);
        }

        internal void OnLayoutChanged(bool sortChanged)
        {
            if (sortChanged) { RefreshData(); return; }
            var grid = GridControl;
            if (grid == null || sortLock > 0) return;
            grid.SuspendLayout();
            grid.RowCount = 0;
            grid.Columns.Clear();
            foreach (var c in VisibleColumns)
                grid.Columns.Add(new DataGridViewTextBoxColumn { HeaderText = c.ToString(), Name = c.FieldName, Width = c.Width, Tag = c, SortMode = DataGridViewColumnSortMode.Programmatic,
                    HeaderCell = { SortGlyphDirection = c.SortOrder == ColumnSortOrder.Ascending ? SortOrder.Ascending : c.SortOrder == ColumnSortOrder.Descending ? SortOrder.Descending : SortOrder.None } });
            if (grid.Columns.Count > 0) grid.RowCount = rows.Count;
            grid.ResumeLayout();
            grid.Invalidate();
        }

        public void BeginSort() { sortLock++; }
        public void EndSort() { if (--sortLock <= 0) { sortLock = 0; RefreshData(); } }

        public int DataRowCount { get { return rows.Count; } }
        bool IsValidRowHandle(int rowHandle) { return rowHandle >= 0 && rowHandle < rows.Count; }
        /// <summary>
        /// This stub has no grouping, so a row handle is the same number as its visible index; in
        /// DevExpress group rows get negative handles and the two can differ.
        /// </summary>
        public int GetVisibleRowHandle(int rowVisibleIndex) { return IsValidRowHandle(rowVisibleIndex) ? rowVisibleIndex : GridControl.InvalidRowHandle; }
        public GridColumn GetVisibleColumn(int index) { return index >= 0 && index < VisibleColumns.Count ? VisibleColumns[index] : null; }
        public object GetRow(int rowHandle) { return IsValidRowHandle(rowHandle) ? rows[rowHandle] : null; }
        public object GetRowCellValue(int rowHandle, GridColumn column) { return column == null ? null : FieldValue(GetRow(rowHandle), column.FieldName); }
        public object GetRowCellValue(int rowHandle, string fieldName) { return FieldValue(GetRow(rowHandle), fieldName); }
        public object GetFocusedRow() { return GetRow(FocusedRowHandle); }
        public object GetFocusedRowCellValue(GridColumn column) { return GetRowCellValue(FocusedRowHandle, column); }
        public object GetFocusedRowCellValue(string fieldName) { return GetRowCellValue(FocusedRowHandle, fieldName); }

        int lastFocused = GridControl.InvalidRowHandle;
        public int FocusedRowHandle
        {
            get { var cell = GridControl?.CurrentCell; return cell != null && IsValidRowHandle(cell.RowIndex) ? cell.RowIndex : GridControl.InvalidRowHandle; }
            set { if (GridControl != null && IsValidRowHandle(value) && GridControl.Columns.Count > 0) GridControl.CurrentCell = GridControl.Rows[value].Cells[0]; }
        }
        internal void OnCurrentRowChanged()
        {
            int now = FocusedRowHandle;
            if (now == lastFocused) return;
            int prev = lastFocused; lastFocused = now;
            FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, now));
        }
        internal void OnSelectionChanged() { SelectionChanged?.Invoke(this, new SelectionChangedEventArgs(DevExpress.Data.CollectionChangeAction.Refresh, -1)); }
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event SelectionChangedEventHandler SelectionChanged;

        /// <summary>Writes each column's field, visible index, width and sort order, one line a column.</summary>
        public void SaveLayoutToStream(System.IO.Stream stream)
        {
            // The layout is tab-separated text with one line per column, not the XML that
            // DevExpress writes, so a stream saved by one cannot be restored by the other.
            var w = new System.IO.StreamWriter(stream);
            foreach (var c in Columns) w.WriteLine(string.Join("\t", c.FieldName, c.VisibleIndex, c.Width, (int)c.SortOrder));
            w.Flush();
        }
        public void RestoreLayoutFromStream(System.IO.Stream stream)
        {
            var lines = new System.IO.StreamReader(stream).ReadToEnd().Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(l => l.Split('\t')).Where(p => p.Length == 4).ToList();
            BeginSort();
            foreach (var c in Columns) c.Visible = false;
            foreach (var p in lines.OrderBy(p => int.Parse(p[1])))
            {
                var c = Columns[p[0]];
                if (c == null) continue;
                c.Width = int.Parse(p[2]); c.SortOrder = (ColumnSortOrder)int.Parse(p[3]);
                if (int.Parse(p[1]) >= 0) c.Visible = true;
            }
            EndSort();
        }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum GridMultiSelectMode { RowSelect, CellSelect, CheckBoxRowSelect }
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }

    /// <summary>
    /// The appearance and option objects of GridView are only stored: no code here reads them, so
    /// setting them changes nothing the grid shows or does, unlike DevExpress.
    /// </summary>
    public class GridViewAppearances
    {
        public AppearanceObject Row { get; } = new AppearanceObject();
        public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
        public AppearanceObject FilterPanel { get; } = new AppearanceObject();
        public AppearanceObject FocusedRow { get; } = new AppearanceObject();
        public AppearanceObject SelectedRow { get; } = new AppearanceObject();
        public AppearanceObject EvenRow { get; } = new AppearanceObject();
        public AppearanceObject OddRow { get; } = new AppearanceObject();
        public AppearanceObject GroupPanel { get; } = new AppearanceObject();
        public AppearanceObject FooterPanel { get; } = new AppearanceObject();
        public AppearanceObject ViewCaption { get; } = new AppearanceObject();
    }

    public class GridOptionsView
    {
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowAutoFilterRow { get; set; }
        public bool ShowFooter { get; set; }
        public bool ShowIndicator { get; set; } = true;
        public bool ShowColumnHeaders { get; set; } = true;
        public bool ShowViewCaption { get; set; }
        public bool ColumnAutoWidth { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool EnableAppearanceOddRow { get; set; }
        public DefaultBoolean ShowErrorPanel { get; set; }
        public ShowFilterPanelMode ShowFilterPanelMode { get; set; }
        public bool RowAutoHeight { get; set; }
    }
    public class GridOptionsSelection
    {
        public bool MultiSelect { get; set; }
        public GridMultiSelectMode MultiSelectMode { get; set; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool EnableAppearanceFocusedRow { get; set; } = true;
        public bool UseIndicatorForSelection { get; set; } = true;
    }
    public class GridOptionsBehavior
    {
        public DefaultBoolean AlignGroupSummaryInGroupRow { get; set; }
        public DefaultBoolean AllowAddRows { get; set; }
        public DefaultBoolean AllowDeleteRows { get; set; }
        public DefaultBoolean AllowFixedGroups { get; set; }
        public DefaultBoolean AllowGroupExpandAnimation { get; set; }
        public DefaultBoolean AllowPartialGroups { get; set; }
        public bool AllowIncrementalSearch { get; set; }
        public bool AutoSelectAllInEditor { get; set; } = true;
        public bool AutoUpdateTotalSummary { get; set; } = true;
        public bool Editable { get; set; } = true;
        public bool ReadOnly { get; set; }
    }
    public class GridOptionsCustomization
    {
        public bool AllowGroup { get; set; } = true;
        public bool AllowFilter { get; set; } = true;
        public bool AllowSort { get; set; } = true;
        public bool AllowColumnMoving { get; set; } = true;
        public bool AllowQuickHideColumns { get; set; } = true;
        public bool CustomizationFormSearchBoxVisible { get; set; }
    }
    public class GridOptionsFind
    {
        public bool AllowFindPanel { get; set; } = true;
        public bool AlwaysVisible { get; set; }
        public int FindDelay { get; set; } = 1000;
        public string FindNullPrompt { get; set; }
    }
    public class GridOptionsFilter { public bool AllowFilterEditor { get; set; } = true; public bool AllowColumnMRUFilterList { get; set; } = true; }
    public class GridOptionsMenu { public bool EnableGroupPanelMenu { get; set; } = true; public bool ShowGroupSummaryEditorItem { get; set; } public bool EnableColumnMenu { get; set; } = true; }
    public class GridOptionsNavigation { public bool AutoFocusNewRow { get; set; } }
    public class GridOptionsLayout { public bool StoreDataSettings { get; set; } = true; public bool StoreAllOptions { get; set; } }

    public class GridFormatRule
    {
        public string Name { get; set; }
        public GridColumn Column { get; set; }
        public object Rule { get; set; }
        public bool ApplyToRow { get; set; }
    }

    /// <summary>The grid view: ColumnView with the options the designer sets and a column chooser form.</summary>
    public class GridView : ColumnView
    {
        public GridView() { }
        public GridView(IContainer container) { container?.Add(this); }
        public GridViewAppearances Appearance { get; } = new GridViewAppearances();
        public GridOptionsView OptionsView { get; } = new GridOptionsView();
        public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
        public GridOptionsBehavior OptionsBehavior { get; } = new GridOptionsBehavior();
        public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
        public GridOptionsFind OptionsFind { get; } = new GridOptionsFind();
        public GridOptionsFilter OptionsFilter { get; } = new GridOptionsFilter();
        public GridOptionsMenu OptionsMenu { get; } = new GridOptionsMenu();
        public GridOptionsNavigation OptionsNavigation { get; } = new GridOptionsNavigation();
        public GridOptionsLayout OptionsLayout { get; } = new GridOptionsLayout();
        public List<GridFormatRule> FormatRules { get; } = new List<GridFormatRule>();
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        public int RowHeight { get; set; } = -1;
        public int GroupRowHeight { get; set; } = -1;
        public int ColumnPanelRowHeight { get; set; } = -1;
        public int FooterPanelHeight { get; set; } = -1;
        public int ViewCaptionHeight { get; set; } = -1;
        public int LevelIndent { get; set; } = -1;
        public int PreviewIndent { get; set; } = -1;
        public int FixedLineWidth { get; set; } = 2;
        public int DetailHeight { get; set; } = 350;
        public Padding FilterSeparatorBarPadding { get; set; }
        public string ViewCaption { get; set; }

        /// <summary>The column chooser: lists the hidden columns; a double click shows one again.</summary>
        public Form CustomizationForm { get; private set; }
        public void ShowCustomization()
        {
            if (CustomizationForm == null || CustomizationForm.IsDisposed)
            {
                var list = new ListBox { Dock = DockStyle.Fill };
                var form = new Form { Text = "Customization", Width = 220, Height = 300, FormBorderStyle = FormBorderStyle.SizableToolWindow, TopMost = true };
                form.Controls.Add(list);
                Action fill = () => { list.Items.Clear(); foreach (var c in Columns.Where(c => !c.Visible && c.OptionsColumn.ShowInCustomizationForm)) list.Items.Add(c); };
                list.DoubleClick += (s, e) => { var c = list.SelectedItem as GridColumn; if (c != null) { c.Visible = true; fill(); } };
                form.Activated += (s, e) => fill();
                fill();
                CustomizationForm = form;
            }
            CustomizationForm.Show();
        }
        public void HideCustomization() { CustomizationForm?.Hide(); }
    }
}

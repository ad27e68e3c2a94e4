// Stand-in for DevExpress.XtraGrid (GridControl, GridView, GridColumn, summaries, row handles, events, layout
// saved to the registry): a GridControl is a panel with a DataGridView and a footer that shows the column
// summaries; a row handle is the index of the row in the bound list as the grid shows it (sorted, filtered).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraGrid.Views.Grid.ViewInfo;

namespace DevExpress.XtraGrid
{
    /// <summary>
    /// Puts a DataGridView over the panel and a footer panel under it. The GridView set as MainView
    /// binds the list that List resolves from DataSource to that DataGridView, re-raises the
    /// DataGridView's events as its own, and paints column summaries on the footer. Column and
    /// option setters call LayoutChanged on the view. Once the grid's handle exists, that queues
    /// one SyncColumns through BeginInvoke, which rebuilds the DataGridView's columns from the
    /// visible GridColumns. ListChanged on the bound list repaints the footer, and when the list's
    /// fields change it binds again.
    /// </summary>
    public class GridControl : Panel, ISupportInitialize
    {
        public const int InvalidRowHandle = int.MinValue;
        private object _dataSource;
        private BaseView _mainView;
        internal readonly DataGridView Dgv;
        internal readonly Panel Footer;

        public GridControl()
        {
            Dgv = new NewItemRowGrid
            {
                Dock = DockStyle.Fill, AutoGenerateColumns = false, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
                AllowUserToOrderColumns = true, SelectionMode = DataGridViewSelectionMode.FullRowSelect, MultiSelect = false,
                RowHeadersWidth = 24, BackgroundColor = SystemColors.Window, ReadOnly = false,
            };
            Footer = new Panel { Dock = DockStyle.Bottom, Height = 22, Visible = false };
            Controls.Add(Dgv);
            Controls.Add(Footer);
        }

        public BaseView MainView
        {
            get => _mainView;
            set { _mainView = value; if (value != null) { value.GridControl = this; if (!ViewCollection.Contains(value)) ViewCollection.Add(value); } }
        }

        public ViewCollection ViewCollection { get; } = new ViewCollection();
        /// <summary>
        /// Nothing here reads LevelTree or a node's LevelTemplate, so no detail views open under
        /// master rows, unlike DevExpress, where these nodes define the master-detail levels.
        /// </summary>
        public GridLevelTree LevelTree { get; } = new GridLevelTree();
        public string DataMember { get; set; } = "";

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object DataSource
        {
            get => _dataSource;
            // Binding happens here and in RefreshDataSource, not when MainView is set. A view
            // assigned after DataSource stays unbound until one of these runs again, whereas
            // DevExpress shows the data in either order.
            set { _dataSource = value; (MainView as GridView)?.Bind(); }
        }

        /// <summary>The list the grid shows: a DataSet's table, a DataTable's default view, or the list itself.</summary>
        internal IList List
        {
            get
            {
                object src = _dataSource;
                if (src is DataSet ds) src = ds.Tables.Count == 0 ? null : DataMember.Length > 0 && ds.Tables.Contains(DataMember) ? ds.Tables[DataMember] : ds.Tables[0];
                if (src is IListSource ls) return ls.GetList();
                return src as IList;
            }
        }

        public void BeginUpdate() => Dgv.SuspendLayout();
        public void EndUpdate() { Dgv.ResumeLayout(); (MainView as GridView)?.RefreshData(); }
        public void RefreshDataSource() => (MainView as GridView)?.Bind();
        public void BeginInit() { }
        public void EndInit() { }

        public void ExportToCsv(string path) => View.Export(path, DevExpress.Printing.GridExport.Kind.Csv, null);
        public void ExportToText(string path) => View.Export(path, DevExpress.Printing.GridExport.Kind.Text, null);
        public void ExportToXls(string path) => View.Export(path, DevExpress.Printing.GridExport.Kind.Xls, null);
        public void ExportToXls(string path, XtraPrinting.XlsExportOptionsEx options) => View.Export(path, DevExpress.Printing.GridExport.Kind.Xls, options);
        public void ExportToXlsx(string path) => View.Export(path, DevExpress.Printing.GridExport.Kind.Xlsx, null);
        public void ExportToXlsx(string path, XtraPrinting.XlsxExportOptionsEx options) => View.Export(path, DevExpress.Printing.GridExport.Kind.Xlsx, options);
        public void ExportToPdf(string path) => View.Export(path, DevExpress.Printing.GridExport.Kind.Pdf, null);

        private GridView View => MainView as GridView ?? throw new InvalidOperationException("The grid has no GridView.");

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            (MainView as GridView)?.SyncColumns();
        }

        /// <summary>
        /// The grid, whose new row is the new item row: a row is added to the table when the user starts typing in
        /// it. (Mono's grid adds a row as soon as its new row is entered, twice over, and again for each cell ended
        /// in it: blank rows, with the value typed in the one left pending.)
        /// </summary>
        private sealed class NewItemRowGrid : DataGridView
        {
            protected override void OnUserAddedRow(DataGridViewRowEventArgs e) { if (!(DataSource is DataView)) base.OnUserAddedRow(e); }

            protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
            {
                if (!(DataSource is DataView v) || e.RowIndex != NewRowIndex) { base.OnCellBeginEdit(e); return; }
                e.Cancel = true;
                DataRow r = v.Table.NewRow();
                v.Table.Rows.Add(r);
                int i = 0;
                while (v[i].Row != r) i++;
                CurrentCell = Rows[i].Cells[e.ColumnIndex];
                BeginEdit(true);
            }
        }
    }

    public class ViewCollection : List<BaseView>
    {
        public void AddRange(BaseView[] views) => base.AddRange(views);
    }

    public class GridLevelNode
    {
        public string RelationName { get; set; }
        public BaseView LevelTemplate { get; set; }
        public GridLevelNodeCollection Nodes { get; } = new GridLevelNodeCollection();
    }

    public class GridLevelNodeCollection : List<GridLevelNode>
    {
        public void AddRange(GridLevelNode[] nodes) => base.AddRange(nodes);
    }

    public class GridLevelTree : GridLevelNode { }

    public class GridSummaryItem
    {
        public GridSummaryItem() { }
        public GridSummaryItem(SummaryItemType type, string fieldName, string displayFormat) { SummaryType = type; FieldName = fieldName; DisplayFormat = displayFormat; }
        public SummaryItemType SummaryType { get; set; }
        public string FieldName { get; set; } = "";
        public string DisplayFormat { get; set; } = "";
        /// <summary>The value the footer last showed.</summary>
        public object SummaryValue { get; private set; }

        /// <summary>The summary over a column of the shown rows, formatted.</summary>
        internal string Text(GridView view, string columnField)
        {
            string field = string.IsNullOrEmpty(FieldName) ? columnField : FieldName;
            var values = Enumerable.Range(0, view.DataRowCount).Select(h => view.GetRowCellValue(h, field)).ToList();
            object result;
            // Custom gives empty text with no event raised. DevExpress instead computes Custom
            // summaries through the view's CustomSummaryCalculate event.
            if (SummaryType == SummaryItemType.Count) result = values.Count;
            else if (SummaryType == SummaryItemType.None || SummaryType == SummaryItemType.Custom) return "";
            else
            {
                var nums = values.Where(v => v != null && !(v is DBNull)).Select(v => { try { return Convert.ToDecimal(v); } catch { return 0m; } }).ToList();
                result = SummaryType == SummaryItemType.Sum ? nums.Sum()
                    : nums.Count == 0 ? 0m
                    : SummaryType == SummaryItemType.Min ? nums.Min() : SummaryType == SummaryItemType.Max ? nums.Max() : nums.Average();
            }
            SummaryValue = result;
            string fmt = string.IsNullOrEmpty(DisplayFormat) ? "{0}" : DisplayFormat.Contains("{") ? DisplayFormat : "{0:" + DisplayFormat + "}";
            try { return string.Format(fmt, result); } catch (FormatException) { return Convert.ToString(result); }
        }
    }

    public class GridGroupSummaryItem : GridSummaryItem
    {
        public GridGroupSummaryItem() { }
        public GridGroupSummaryItem(SummaryItemType type, string fieldName, GridColumn showInColumn, string displayFormat)
            : base(type, fieldName, displayFormat) { ShowInGroupColumnFooter = showInColumn; }
        public GridColumn ShowInGroupColumnFooter { get; set; }
    }

    public class GridGroupSummaryItemCollection : List<GridGroupSummaryItem>
    {
        public GridGroupSummaryItem Add(SummaryItemType type, string fieldName, GridColumn showInColumn, string displayFormat)
        {
            var i = new GridGroupSummaryItem(type, fieldName, showInColumn, displayFormat);
            Add(i);
            return i;
        }
    }
}

namespace DevExpress.XtraGrid.Columns
{
    public class OptionsColumn
    {
        private readonly GridColumn _c;
        private bool _allowEdit = true, _readOnly;
        internal OptionsColumn(GridColumn c) { _c = c; }
        public bool AllowEdit { get => _allowEdit; set { _allowEdit = value; _c.Changed(); } }
        public bool ReadOnly { get => _readOnly; set { _readOnly = value; _c.Changed(); } }
    }

    public class GridColumnSummaryItem : GridSummaryItem
    {
        public GridColumnSummaryItem() { }
        public GridColumnSummaryItem(SummaryItemType type, string fieldName, string displayFormat) : base(type, fieldName, displayFormat) { }
    }

    public class GridColumnSummaryItemCollection : List<GridColumnSummaryItem>
    {
        private readonly GridColumn _c;
        internal GridColumnSummaryItemCollection(GridColumn c) { _c = c; }
        public GridColumnSummaryItem Add(SummaryItemType type, string fieldName, string displayFormat)
        {
            var i = new GridColumnSummaryItem(type, fieldName, displayFormat);
            Add(i);
            _c.View?.RefreshFooter();
            return i;
        }
        public GridColumnSummaryItem Add(SummaryItemType type, string fieldName) => Add(type, fieldName, "");
        public GridColumnSummaryItem Add(SummaryItemType type) => Add(type, _c.FieldName, "");
    }

    public class GridColumn
    {
        private string _fieldName = "", _caption;
        private bool _visible;
        private int _visibleIndex = -1, _width = 75;
        private ColumnSortOrder _sort;
        internal GridView View;
        internal DataGridViewColumn DgvColumn;

        public GridColumn()
        {
            OptionsColumn = new OptionsColumn(this);
            Summary = new GridColumnSummaryItemCollection(this);
        }

        public string Name { get; set; } = "";
        public string FieldName { get => _fieldName; set { _fieldName = value ?? ""; Changed(); } }
        public string Caption { get => _caption ?? _fieldName; set { _caption = value; Changed(); } }
        public string GetCaption() => Caption;
        public bool Visible
        {
            get => _visible;
            set
            {
                if (value == _visible) return;
                if (value) MoveTo(int.MaxValue); else { _visible = false; View?.Renumber(null, -1); }
                Changed();
            }
        }
        /// <summary>Position among the visible columns; setting it moves the column there (-1 hides it).</summary>
        public int VisibleIndex
        {
            get => _visible ? _visibleIndex : -1;
            set
            {
                if (value < 0) { Visible = false; return; }
                MoveTo(value);
                Changed();
            }
        }
        private void MoveTo(int index)
        {
            _visible = true;
            if (View == null) { _visibleIndex = index == int.MaxValue ? 0 : index; return; }
            View.Renumber(this, index);
        }
        internal void SetIndex(int i) => _visibleIndex = i;
        public int Width { get => DgvColumn?.Width ?? _width; set { _width = value; if (DgvColumn != null) DgvColumn.Width = value; } }
        public int AbsoluteIndex => View?.Columns.IndexOf(this) ?? -1;
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public OptionsColumn OptionsColumn { get; }
        public AppearanceObject AppearanceCell { get; } = new AppearanceObject();
        public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
        public RepositoryItem ColumnEdit { get; set; }
        public ColumnSortOrder SortOrder { get => _sort; set { _sort = value; View?.ApplySort(this); } }
        public GridColumnSummaryItemCollection Summary { get; }
        /// <summary>The column's first summary (created on first use).</summary>
        public GridColumnSummaryItem SummaryItem { get { if (Summary.Count == 0) Summary.Add(new GridColumnSummaryItem { FieldName = FieldName }); return Summary[0]; } }
        public object Tag { get; set; }
        internal void Changed() => View?.LayoutChanged();
        public override string ToString() => Caption;
    }

    public class GridColumnCollection : IEnumerable<GridColumn>
    {
        private readonly List<GridColumn> _list = new List<GridColumn>();
        private readonly GridView _view;
        internal GridColumnCollection(GridView view) { _view = view; }

        public int Count => _list.Count;
        public GridColumn this[int index] => _list[index];
        /// <summary>The column of that field name (or, failing that, of that name).</summary>
        public GridColumn this[string fieldName] => ColumnByFieldName(fieldName) ?? _list.FirstOrDefault(c => string.Equals(c.Name, fieldName, StringComparison.OrdinalIgnoreCase));
        public GridColumn ColumnByFieldName(string fieldName) => _list.FirstOrDefault(c => string.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase));
        public GridColumn ColumnByName(string name) => _list.FirstOrDefault(c => c.Name == name);
        public int IndexOf(GridColumn c) => _list.IndexOf(c);

        public void Add(GridColumn c) { _view.LeaveToOwnColumn(c); c.View = _view; _list.Add(c); _view.LayoutChanged(); }
        public void AddRange(GridColumn[] cols) { foreach (var c in cols) Add(c); }
        /// <summary>Adds a hidden column for a field, as DevExpress does.</summary>
        public GridColumn AddField(string fieldName) { var c = new GridColumn { FieldName = fieldName, Name = "col" + fieldName }; Add(c); return c; }
        public GridColumn AddVisible(string fieldName, string caption) { var c = AddField(fieldName); c.Caption = caption; c.Visible = true; return c; }
        public void Remove(GridColumn c) { _list.Remove(c); c.View = null; _view.LayoutChanged(); }
        public void Clear() { foreach (var c in _list) c.View = null; _list.Clear(); _view.LayoutChanged(); }
        public IEnumerator<GridColumn> GetEnumerator() => _list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => _list.GetEnumerator();
    }
}

namespace DevExpress.XtraGrid.Views.Base
{
    public class BaseView : Component, ISupportInitialize
    {
        public string Name { get; set; } = "";
        public virtual GridControl GridControl { get; set; }
        public virtual void BeginInit() { }
        public virtual void EndInit() { }
    }

    public class RowObjectEventArgs : EventArgs
    {
        public RowObjectEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; }
        public object Row { get; }
    }
    public delegate void RowObjectEventHandler(object sender, RowObjectEventArgs e);

    public class FocusedRowChangedEventArgs : EventArgs
    {
        public FocusedRowChangedEventArgs(int prev, int focused) { PrevFocusedRowHandle = prev; FocusedRowHandle = focused; }
        public int PrevFocusedRowHandle { get; }
        public int FocusedRowHandle { get; }
    }
    public delegate void FocusedRowChangedEventHandler(object sender, FocusedRowChangedEventArgs e);

    public class CellValueChangedEventArgs : EventArgs
    {
        public CellValueChangedEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; Value = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object Value { get; }
    }
    public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);
}

namespace DevExpress.XtraGrid.Views.Grid.ViewInfo
{
    public class GridHitInfo
    {
        public int RowHandle { get; internal set; } = GridControl.InvalidRowHandle;
        public GridColumn Column { get; internal set; }
        public bool InRow => RowHandle != GridControl.InvalidRowHandle;
        public bool InRowCell => InRow && Column != null;
        public bool InColumn { get; internal set; }
    }
}

namespace DevExpress.XtraGrid.Views.Grid
{
    public enum DrawFocusRectStyle { None, CellFocus, RowFocus, RowFullFocus }
    public enum GroupFooterShowMode { Hidden, VisibleIfExpanded, VisibleAlways }
    public enum NewItemRowPosition { None, Top, Bottom }

    public class GridOptionsView
    {
        private readonly GridView _v;
        private bool _footer, _indicator = true, _autoWidth = true;
        internal GridOptionsView(GridView v) { _v = v; }
        /// <summary>
        /// ShowGroupPanel, GroupFooterShowMode, ShowGroupExpandCollapseButtons,
        /// EnableAppearanceEvenRow and ShowAutoFilterRow are only stored. No group panel, grouping,
        /// even-row colouring or auto filter row ever appears, whereas DevExpress draws these as
        /// set.
        /// </summary>
        public bool ShowGroupPanel { get; set; } = true;
        public bool ShowFooter { get => _footer; set { _footer = value; _v.LayoutChanged(); } }
        public bool ShowIndicator { get => _indicator; set { _indicator = value; _v.LayoutChanged(); } }
        public bool ColumnAutoWidth { get => _autoWidth; set { _autoWidth = value; _v.LayoutChanged(); } }
        public GroupFooterShowMode GroupFooterShowMode { get; set; }
        public bool ShowGroupExpandCollapseButtons { get; set; } = true;
        public bool EnableAppearanceEvenRow { get; set; }
        public bool ShowAutoFilterRow { get; set; }
        /// <summary>
        /// Only stored. A new row shows only when OptionsBehavior.AllowAddRows is True (see
        /// SyncColumns), whereas DevExpress shows its new item row at the position set here.
        /// </summary>
        public NewItemRowPosition NewItemRowPosition { get; set; }
    }

    public class GridOptionsBehavior
    {
        private readonly GridView _v;
        private bool _editable = true, _readOnly;
        private DefaultBoolean _add = DefaultBoolean.Default, _delete = DefaultBoolean.Default;
        internal GridOptionsBehavior(GridView v) { _v = v; }
        public bool Editable { get => _editable; set { _editable = value; _v.LayoutChanged(); } }
        public bool ReadOnly { get => _readOnly; set { _readOnly = value; _v.LayoutChanged(); } }
        public DefaultBoolean AllowAddRows { get => _add; set { _add = value; _v.LayoutChanged(); } }
        public DefaultBoolean AllowDeleteRows { get => _delete; set { _delete = value; _v.LayoutChanged(); } }
    }

    public class GridOptionsSelection
    {
        private readonly GridView _v;
        private bool _multi;
        internal GridOptionsSelection(GridView v) { _v = v; }
        public bool EnableAppearanceFocusedCell { get; set; } = true;
        public bool MultiSelect { get => _multi; set { _multi = value; _v.LayoutChanged(); } }
    }

    public class RowClickEventArgs : MouseEventArgs
    {
        public RowClickEventArgs(MouseEventArgs e, int rowHandle) : base(e.Button, e.Clicks, e.X, e.Y, e.Delta) { RowHandle = rowHandle; }
        public int RowHandle { get; }
        public bool Handled { get; set; }
    }
    public delegate void RowClickEventHandler(object sender, RowClickEventArgs e);

    public class RowCellStyleEventArgs : EventArgs
    {
        public RowCellStyleEventArgs(int rowHandle, GridColumn column, object value) { RowHandle = rowHandle; Column = column; CellValue = value; }
        public int RowHandle { get; }
        public GridColumn Column { get; }
        public object CellValue { get; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }
    public delegate void RowCellStyleEventHandler(object sender, RowCellStyleEventArgs e);

    public class InitNewRowEventArgs : EventArgs
    {
        public InitNewRowEventArgs(int rowHandle) { RowHandle = rowHandle; }
        public int RowHandle { get; }
    }
    public delegate void InitNewRowEventHandler(object sender, InitNewRowEventArgs e);

    public class PopupMenuShowingEventArgs : EventArgs
    {
        public PopupMenuShowingEventArgs(Point p, GridHitInfo hit) { Point = p; HitInfo = hit; }
        public Point Point { get; }
        public GridHitInfo HitInfo { get; }
        public bool Allow { get; set; } = true;
    }
    public delegate void PopupMenuShowingEventHandler(object sender, PopupMenuShowingEventArgs e);

    public class GridView : BaseView
    {
        private GridControl _grid;
        private int _focused = GridControl.InvalidRowHandle;
        private bool _syncPending, _rowDirty;
        private readonly HashSet<int> _selected = new HashSet<int>();

        public GridView()
        {
            Columns = new GridColumnCollection(this);
            OptionsView = new GridOptionsView(this);
            OptionsBehavior = new GridOptionsBehavior(this);
            OptionsSelection = new GridOptionsSelection(this);
        }

        public GridColumnCollection Columns { get; }
        public GridOptionsView OptionsView { get; }
        public GridOptionsBehavior OptionsBehavior { get; }
        public GridOptionsSelection OptionsSelection { get; }
        public DrawFocusRectStyle FocusRectStyle { get; set; }
        /// <summary>
        /// Stored only and never painted, since rows are never grouped here. In DevExpress these
        /// summaries show in group rows and group footers.
        /// </summary>
        public GridGroupSummaryItemCollection GroupSummary { get; } = new GridGroupSummaryItemCollection();

        public event RowClickEventHandler RowClick;
        public event RowCellStyleEventHandler RowCellStyle;
        public event EventHandler ColumnPositionChanged;
        public event RowObjectEventHandler RowUpdated;
        public event InitNewRowEventHandler InitNewRow;
        public event PopupMenuShowingEventHandler PopupMenuShowing;
        public event CellValueChangedEventHandler CellValueChanged;
        public event FocusedRowChangedEventHandler FocusedRowChanged;
        public event EventHandler DoubleClick;
        public event EventHandler Click;
        public event KeyEventHandler KeyDown;

        public override GridControl GridControl
        {
            get => _grid;
            set
            {
                if (_grid == value) return;
                _grid = value;
                if (value == null) return;
                var d = value.Dgv;
                d.CellFormatting += OnCellFormatting;
                d.CellMouseClick += (s, e) => { if (e.RowIndex >= 0) RowClick?.Invoke(this, new RowClickEventArgs(ToGrid(e), e.RowIndex)); };
                d.CellMouseDoubleClick += (s, e) => { if (e.RowIndex >= 0) RowClick?.Invoke(this, new RowClickEventArgs(ToGrid(e), e.RowIndex)); };
                d.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
                d.Click += (s, e) => Click?.Invoke(this, e);
                d.KeyDown += (s, e) => KeyDown?.Invoke(this, e);
                d.MouseUp += (s, e) =>
                {
                    if (e.Button != MouseButtons.Right) return;
                    var p = new Point(e.X + d.Left, e.Y + d.Top);
                    PopupMenuShowing?.Invoke(this, new PopupMenuShowingEventArgs(p, CalcHitInfo(p)));
                };
                d.ColumnDisplayIndexChanged += (s, e) => { if (!_syncing) ColumnPositionChanged?.Invoke(this, EventArgs.Empty); };
                d.CellValueChanged += (s, e) =>
                {
                    if (e.RowIndex < 0 || _syncing) return;
                    _rowDirty = true;
                    var col = Columns.FirstOrDefault(c => c.DgvColumn == d.Columns[e.ColumnIndex]);
                    CellValueChanged?.Invoke(this, new CellValueChangedEventArgs(e.RowIndex, col, GetRowCellValue(e.RowIndex, col)));
                };
                d.RowValidated += (s, e) => { if (_rowDirty) { _rowDirty = false; RowUpdated?.Invoke(this, new RowObjectEventArgs(e.RowIndex, GetRow(e.RowIndex))); } };
                d.DefaultValuesNeeded += (s, e) => InitNewRow?.Invoke(this, new InitNewRowEventArgs(e.Row.Index));
                d.CurrentCellChanged += (s, e) =>
                {
                    int now = d.CurrentCell?.RowIndex ?? GridControl.InvalidRowHandle;
                    if (now == _focused || _syncing) return;
                    int prev = _focused;
                    _focused = now;
                    FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, now));
                };
                d.Scroll += (s, e) => value.Footer.Invalidate();
                d.ColumnWidthChanged += (s, e) => value.Footer.Invalidate();
                d.DataBindingComplete += (s, e) => value.Footer.Invalidate();
                value.Footer.Paint += PaintFooter;
                LayoutChanged();
            }
        }

        private static MouseEventArgs ToGrid(DataGridViewCellMouseEventArgs e) => new MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta);

        // ---- binding and columns ----
        private bool _syncing;
        private IBindingList _bound;
        private readonly List<GridColumn> _autoColumns = new List<GridColumn>();
        // The list's fields when it was assigned, the only ones the library makes columns for.
        private List<string> _assignedFields = new List<string>();

        internal void Bind() => Bind(false);

        private void Bind(bool schemaChanged)
        {
            if (_grid == null) return;
            var list = _grid.List;
            if (!schemaChanged) _assignedFields = (list as ITypedList)?.GetItemProperties(null).Cast<PropertyDescriptor>().Select(p => p.Name).ToList() ?? new List<string>();
            // A list whose columns change (a table filled after it was bound) is bound again, with the
            // columns made from the list made afresh and those the program added kept.
            if (_bound != null) _bound.ListChanged -= OnListChanged;
            _bound = list as IBindingList;
            if (_bound != null) _bound.ListChanged += OnListChanged;
            if (Columns.Count == 0 && list is ITypedList typed)
            {
                _autoColumns.Clear();
                foreach (PropertyDescriptor p in typed.GetItemProperties(null)) { var c = Columns.AddField(p.Name); c.Visible = true; _autoColumns.Add(c); }
            }
            _syncing = true;
            try
            {
                _grid.Dgv.DataSource = null;
                SyncColumns();
                _grid.Dgv.DataSource = list;
            }
            finally { _syncing = false; }
            _focused = DataRowCount > 0 ? 0 : GridControl.InvalidRowHandle;
            _selected.Clear();
            foreach (var c in Columns.Where(c => c.SortOrder != ColumnSortOrder.None)) ApplySort(c);
            _grid.Footer.Invalidate();
        }

        private void OnListChanged(object sender, ListChangedEventArgs e)
        {
            RefreshFooter(); // the footer sums the rows the list has now
            if (e.ListChangedType is not (ListChangedType.PropertyDescriptorAdded or ListChangedType.PropertyDescriptorDeleted or ListChangedType.PropertyDescriptorChanged)) return;
            foreach (var c in _autoColumns.Where(c => Columns.IndexOf(c) >= 0).ToList()) Columns.Remove(c);
            Bind(true);
        }

        /// <summary>A column the program adds for a field the list gained after it was assigned takes the place of the one made here for it.</summary>
        internal void LeaveToOwnColumn(GridColumn own)
        {
            var c = _autoColumns.FirstOrDefault(a => a != own && !_assignedFields.Contains(a.FieldName) && string.Equals(a.FieldName, own.FieldName, StringComparison.OrdinalIgnoreCase));
            if (c == null) return;
            _autoColumns.Remove(c);
            Columns.Remove(c);
        }

        internal void LayoutChanged()
        {
            if (_grid == null || _syncPending) return;
            if (!_grid.IsHandleCreated) return;
            _syncPending = true;
            _grid.BeginInvoke((Action)SyncColumns);
        }

        /// <summary>Builds the DataGridView's columns from the visible GridColumns.</summary>
        internal void SyncColumns()
        {
            _syncPending = false;
            if (_grid == null) return;
            var d = _grid.Dgv;
            bool wasSyncing = _syncing;
            _syncing = true;
            try
            {
                d.Columns.Clear();
                var dataCols = (_grid.List as ITypedList)?.GetItemProperties(null);
                foreach (var c in Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex))
                {
                    var prop = dataCols?.Find(c.FieldName, true);
                    DataGridViewColumn dc = prop != null && prop.PropertyType == typeof(bool) ? new DataGridViewCheckBoxColumn() : (DataGridViewColumn)new DataGridViewTextBoxColumn();
                    dc.DataPropertyName = prop?.Name ?? c.FieldName;
                    dc.HeaderText = c.Caption;
                    dc.Name = c.FieldName;
                    dc.ReadOnly = !c.OptionsColumn.AllowEdit || c.OptionsColumn.ReadOnly;
                    dc.SortMode = DataGridViewColumnSortMode.Automatic;
                    // With ColumnAutoWidth on, the GridColumn widths are not passed on. Fill mode
                    // then gives every column the default FillWeight, so the columns share the
                    // width equally. DevExpress instead stretches them in proportion to their
                    // widths.
                    if (!OptionsView.ColumnAutoWidth) dc.Width = c.Width;
                    if (c.AppearanceCell.BackColor != Color.Empty) dc.DefaultCellStyle.BackColor = c.AppearanceCell.BackColor;
                    c.DgvColumn = dc;
                    d.Columns.Add(dc);
                }
                foreach (var c in Columns.Where(c => !c.Visible)) c.DgvColumn = null;
                d.AutoSizeColumnsMode = OptionsView.ColumnAutoWidth ? DataGridViewAutoSizeColumnsMode.Fill : DataGridViewAutoSizeColumnsMode.None;
                d.ReadOnly = !OptionsBehavior.Editable || OptionsBehavior.ReadOnly;
                d.AllowUserToAddRows = !d.ReadOnly && OptionsBehavior.AllowAddRows == DefaultBoolean.True && d.DataSource != null;
                d.AllowUserToDeleteRows = !d.ReadOnly && OptionsBehavior.AllowDeleteRows == DefaultBoolean.True;
                d.RowHeadersVisible = OptionsView.ShowIndicator;
                d.MultiSelect = OptionsSelection.MultiSelect;
                _grid.Footer.Visible = OptionsView.ShowFooter;
                _grid.Footer.Invalidate();
            }
            finally { _syncing = wasSyncing; }
        }

        internal void ApplySort(GridColumn c)
        {
            // Setting None leaves the list's current sort in place, and a list other than a
            // DataView is never sorted. Each call replaces the DataView's Sort, so only the last
            // sorted column counts. DevExpress removes the sort on None, sorts any data source and
            // can sort by several columns.
            if (_grid == null || c.SortOrder == ColumnSortOrder.None) return;
            if (_grid.List is DataView v && v.Table.Columns.Contains(c.FieldName))
                v.Sort = c.FieldName + (c.SortOrder == ColumnSortOrder.Descending ? " DESC" : " ASC");
        }

        private void OnCellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            var col = Columns.FirstOrDefault(c => c.DgvColumn == _grid.Dgv.Columns[e.ColumnIndex]);
            if (col == null) return;
            if (!string.IsNullOrEmpty(col.DisplayFormat.FormatString) && !(e.Value is bool))
            {
                e.Value = col.DisplayFormat.Format(e.Value);
                e.FormattingApplied = true;
            }
            if (RowCellStyle != null)
            {
                var a = new RowCellStyleEventArgs(e.RowIndex, col, GetRowCellValue(e.RowIndex, col));
                RowCellStyle(this, a);
                if (a.Appearance.BackColor != Color.Empty) e.CellStyle.BackColor = a.Appearance.BackColor;
                if (a.Appearance.ForeColor != Color.Empty) e.CellStyle.ForeColor = a.Appearance.ForeColor;
                if (a.Appearance.Font != null) e.CellStyle.Font = a.Appearance.Font;
            }
        }

        private void PaintFooter(object sender, PaintEventArgs e)
        {
            var d = _grid.Dgv;
            e.Graphics.Clear(SystemColors.Control);
            foreach (var c in Columns.Where(c => c.DgvColumn != null && c.DgvColumn.DataGridView == d && c.Summary.Count > 0))
            {
                var r = d.GetColumnDisplayRectangle(c.DgvColumn.Index, false);
                if (r.Width <= 0) continue;
                string text = string.Join("  ", c.Summary.Select(s => s.Text(this, c.FieldName)).Where(s => s.Length > 0));
                var cell = new Rectangle(r.X, 2, r.Width - 1, _grid.Footer.Height - 4);
                e.Graphics.DrawRectangle(SystemPens.ControlDark, cell);
                TextRenderer.DrawText(e.Graphics, text, d.Font, cell, d.ForeColor, TextFormatFlags.Right | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
            }
        }

        internal void RefreshFooter() => _grid?.Footer.Invalidate();

        /// <summary>Numbers the visible columns 0..n-1, with column c (if any) put at position index.</summary>
        internal void Renumber(GridColumn c, int index)
        {
            var order = Columns.Where(x => x.Visible && x != c).OrderBy(x => x.VisibleIndex).ToList();
            if (c != null) order.Insert(Math.Min(Math.Max(index, 0), order.Count), c);
            for (int i = 0; i < order.Count; i++) order[i].SetIndex(i);
        }

        public void RefreshData() { _grid?.Dgv.Refresh(); RefreshFooter(); }
        public void PopulateColumns() { Columns.Clear(); Bind(); }
        public void BestFitColumns() => _grid?.Dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);

        // ---- rows ----
        private IList List => _grid?.List;

        /// <summary>Rows of data the view shows (the new-item row is not counted).</summary>
        public int DataRowCount => List?.Count ?? 0;
        /// <summary>
        /// DevExpress also counts group rows in RowCount. With no grouping here, it always equals
        /// DataRowCount.
        /// </summary>
        public int RowCount => DataRowCount;

        public object GetRow(int rowHandle) => rowHandle >= 0 && rowHandle < DataRowCount ? List[rowHandle] : null;
        public DataRow GetDataRow(int rowHandle) => (GetRow(rowHandle) as DataRowView)?.Row;
        public DataRow GetFocusedDataRow() => GetDataRow(FocusedRowHandle);
        public object GetFocusedRow() => GetRow(FocusedRowHandle);

        public object GetRowCellValue(int rowHandle, string fieldName)
        {
            var row = GetRow(rowHandle);
            if (row == null || string.IsNullOrEmpty(fieldName)) return null;
            if (row is DataRowView v) return v.Row.Table.Columns.Contains(fieldName) ? v[fieldName] : null;
            return TypeDescriptor.GetProperties(row).Find(fieldName, true)?.GetValue(row);
        }
        public object GetRowCellValue(int rowHandle, GridColumn column) => column == null ? null : GetRowCellValue(rowHandle, column.FieldName);
        public object GetFocusedRowCellValue(string fieldName) => GetRowCellValue(FocusedRowHandle, fieldName);
        public object GetFocusedRowCellValue(GridColumn column) => GetRowCellValue(FocusedRowHandle, column);

        public void SetRowCellValue(int rowHandle, string fieldName, object value)
        {
            var row = GetRow(rowHandle);
            if (row is DataRowView v) { v[fieldName] = value ?? DBNull.Value; v.EndEdit(); }
            else if (row != null) TypeDescriptor.GetProperties(row).Find(fieldName, true)?.SetValue(row, value);
            else if (_grid != null && rowHandle >= 0 && rowHandle < _grid.Dgv.Rows.Count && _grid.Dgv.Columns.Contains(fieldName))
                _grid.Dgv.Rows[rowHandle].Cells[fieldName].Value = value;
            _grid?.Dgv.InvalidateRow(Math.Max(rowHandle, 0));
        }
        public void SetRowCellValue(int rowHandle, GridColumn column, object value) => SetRowCellValue(rowHandle, column.FieldName, value);

        /// <summary>Ends the focused row's edit: what was typed into it goes into the data source (a DataRow shows the change in its RowState).</summary>
        public bool UpdateCurrentRow()
        {
            var d = _grid?.Dgv;
            if (d?.DataSource == null || !d.EndEdit()) return false;
            d.BindingContext[d.DataSource, d.DataMember].EndCurrentEdit();
            return true;
        }

        public int FocusedRowHandle
        {
            get
            {
                var d = _grid?.Dgv;
                if (d != null && d.CurrentCell != null) return d.CurrentCell.RowIndex;
                return _focused < DataRowCount ? _focused : GridControl.InvalidRowHandle;
            }
            set
            {
                int prev = FocusedRowHandle;
                _focused = value;
                var d = _grid?.Dgv;
                if (d != null && value >= 0 && value < d.Rows.Count)
                {
                    var cell = d.Rows[value].Cells.Cast<DataGridViewCell>().FirstOrDefault(c => c.Visible);
                    if (cell != null) { d.CurrentCell = cell; d.ClearSelection(); d.Rows[value].Selected = true; return; }
                }
                if (prev != value) FocusedRowChanged?.Invoke(this, new FocusedRowChangedEventArgs(prev, value));
            }
        }

        /// <summary>The column of the focused cell (the cell last clicked).</summary>
        public GridColumn FocusedColumn => Columns.FirstOrDefault(c => c.DgvColumn != null && c.DgvColumn == _grid?.Dgv.CurrentCell?.OwningColumn);

        public int[] GetSelectedRows()
        {
            var d = _grid?.Dgv;
            if (d != null && d.Rows.Count > 0)
            {
                var rows = d.SelectedRows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow).Select(r => r.Index).OrderBy(i => i).ToArray();
                if (rows.Length > 0 || OptionsSelection.MultiSelect) return rows;
            }
            int f = FocusedRowHandle;
            return f >= 0 && f < DataRowCount ? new[] { f } : new int[0];
        }
        public int SelectedRowsCount => GetSelectedRows().Length;

        public void SelectRow(int rowHandle) { if (_grid != null && rowHandle >= 0 && rowHandle < _grid.Dgv.Rows.Count) _grid.Dgv.Rows[rowHandle].Selected = true; }
        public void ClearSelection() => _grid?.Dgv.ClearSelection();

        public void DeleteSelectedRows()
        {
            foreach (int h in GetSelectedRows().OrderByDescending(h => h))
            {
                var row = GetRow(h);
                if (row is DataRowView v) v.Delete(); else if (row != null) List.Remove(row);
            }
            RefreshFooter();
        }
        /// <summary>
        /// Only a DataRowView row is deleted, and a row of any other list is left in place.
        /// DevExpress's DeleteRow also removes rows from other lists that allow deletion.
        /// </summary>
        public void DeleteRow(int rowHandle) { if (GetRow(rowHandle) is DataRowView v) v.Delete(); RefreshFooter(); }

        public GridHitInfo CalcHitInfo(Point p)
        {
            var hit = new GridHitInfo();
            if (_grid == null) return hit;
            var d = _grid.Dgv;
            var t = d.HitTest(p.X - d.Left, p.Y - d.Top);
            if (t.RowIndex >= 0 && t.RowIndex < DataRowCount) hit.RowHandle = t.RowIndex;
            if (t.ColumnIndex >= 0) hit.Column = Columns.FirstOrDefault(c => c.DgvColumn == d.Columns[t.ColumnIndex]);
            hit.InColumn = t.Type == DataGridViewHitTestType.ColumnHeader;
            return hit;
        }

        // ---- layout kept in the registry (HKEY_CURRENT_USER\<path>) ----
        public void SaveLayoutToRegistry(string path)
        {
            // Each column is kept as field name, position and width, all in one "Columns" string
            // value. DevExpress saves the view's whole layout, including sorting, grouping and
            // filters, in its own format, which RestoreLayoutFromRegistry here does not read.
            using (var key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(path))
            {
                var d = _grid?.Dgv;
                var items = Columns.Select(c => string.Join("|", c.FieldName, c.Visible ? (c.DgvColumn != null && c.DgvColumn.DataGridView == d ? c.DgvColumn.DisplayIndex : c.VisibleIndex) : -1, c.Width));
                key.SetValue("Columns", string.Join(";", items));
            }
        }

        public void RestoreLayoutFromRegistry(string path)
        {
            using (var key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(path))
            {
                if (!(key?.GetValue("Columns") is string s) || s.Length == 0) return;
                var items = s.Split(';').Select(i => i.Split('|')).Where(p => p.Length == 3 && Columns.ColumnByFieldName(p[0]) != null)
                             .Select(p => (col: Columns.ColumnByFieldName(p[0]), index: int.Parse(p[1]), width: int.Parse(p[2]))).OrderBy(x => x.index).ToList();
                foreach (var x in items) { x.col.VisibleIndex = x.index; x.col.Width = x.width; }
            }
            if (_grid != null) SyncColumns();
        }

        public void ExportToPdf(string path) => Export(path, DevExpress.Printing.GridExport.Kind.Pdf, null);

        internal void Export(string path, DevExpress.Printing.GridExport.Kind kind, XtraPrinting.XlsExportOptionsBase options)
            => DevExpress.Printing.GridExport.Write(this, path, kind, options);
    }
}

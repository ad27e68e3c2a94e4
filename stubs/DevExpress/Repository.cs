// Stand-in for DevExpress.XtraEditors.Repository, .Controls and .Mask: the "Properties" objects of the editors
// (RepositoryItem*), editor buttons, masks and the small enums and event arguments that 003 and 005 use.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom }

    public class MaskProperties
    {
        public string EditMask { get; set; } = "";
        public MaskType MaskType { get; set; }
        public bool UseMaskAsDisplayFormat { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, Ellipsis, Undo, Redo, Delete, OK, Plus, Minus, Search, Clear, Combo, DropDown }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum ShowDropDown { Never, SingleClick, DoubleClick }
    public enum SearchMode { OnlyInPopup, AutoComplete, AutoFilter, AutoSearch, AutoSuggest }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        public ButtonPredefines Kind { get; set; } = ButtonPredefines.Ellipsis;
    }

    public class EditorButtonCollection : List<EditorButton>
    {
        public void AddRange(EditorButton[] buttons) => base.AddRange(buttons);
    }

    public class ChangingEventArgs : CancelEventArgs
    {
        public ChangingEventArgs(object oldValue, object newValue) { OldValue = oldValue; NewValue = newValue; }
        public object OldValue { get; }
        public object NewValue { get; set; }
    }

    public delegate void ChangingEventHandler(object sender, ChangingEventArgs e);

    public class LookUpColumnInfo
    {
        public LookUpColumnInfo() { }
        public LookUpColumnInfo(string fieldName) { FieldName = fieldName; Caption = fieldName; }
        public LookUpColumnInfo(string fieldName, string caption) { FieldName = fieldName; Caption = caption; }
        public LookUpColumnInfo(string fieldName, string caption, int width) : this(fieldName, caption) { Width = width; }
        public LookUpColumnInfo(string fieldName, int width, string caption) : this(fieldName, caption) { Width = width; }
        public string FieldName { get; set; }
        public string Caption { get; set; }
        public int Width { get; set; }
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; }
        public bool Visible { get; set; } = true;
    }

    public class LookUpColumnInfoCollection : List<LookUpColumnInfo> { }
}

namespace DevExpress.XtraEditors.Repository
{
    public enum CalendarView { Default, Classic, Vista, TouchUI }

    /// <summary>An editor's settings; a change is handed to the editor that owns them.</summary>
    public class RepositoryItem : Component, ISupportInitialize
    {
        private bool _readOnly;
        private BorderStyles _border;
        internal Control Owner;

        public RepositoryItem()
        {
            Appearance = new AppearanceObject();
            AppearanceFocused = new AppearanceObject();
            Appearance.Changed += (s, e) => OnChanged();
        }

        public AppearanceObject Appearance { get; }
        public AppearanceObject AppearanceFocused { get; }
        public bool ReadOnly { get => _readOnly; set { _readOnly = value; OnChanged(); } }
        public BorderStyles BorderStyle { get => _border; set { _border = value; OnChanged(); } }
        public bool AllowFocused { get; set; } = true;

        internal void OnChanged() => (Owner as IEditOwner)?.PropertiesChanged();
        /// <summary>
        /// BeginInit does nothing in this stub, so each setter still notifies the owner at once,
        /// whereas DevExpress holds change notifications back until EndInit.
        /// </summary>
        public virtual void BeginInit() { }
        public virtual void EndInit() => OnChanged();
    }

    internal interface IEditOwner { void PropertiesChanged(); }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        private int _maxLength;
        public MaskProperties Mask { get; } = new MaskProperties();
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public int MaxLength { get => _maxLength; set { _maxLength = value; OnChanged(); } }
        public string NullText { get; set; } = "";
        public DefaultBoolean AllowNullInput { get; set; } = DefaultBoolean.Default;
        /// <summary>The text that a value shows, by the mask (when it is the display format) or the display format.</summary>
        internal string FormatValue(object value)
        {
            if (value == null || value is DBNull) return "";
            if (Mask.UseMaskAsDisplayFormat && !string.IsNullOrEmpty(Mask.EditMask) && value is IFormattable f)
                return f.ToString(Mask.EditMask, null);
            return DisplayFormat.Format(value);
        }
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        private TextEditStyles _style;
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        public TextEditStyles TextEditStyle { get => _style; set { _style = value; OnChanged(); } }
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public AppearanceObject AppearanceDropDown { get; } = new AppearanceObject();
        public bool PopupSizeable { get; set; }
        public ShowDropDown ShowDropDown { get; set; } = ShowDropDown.SingleClick;
    }

    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public ComboBoxItemCollection Items { get; internal set; } = new ComboBoxItemCollection(null);
    }

    /// <summary>The items of a ComboBoxEdit: its combo box's own list.</summary>
    public class ComboBoxItemCollection : System.Collections.IEnumerable
    {
        private readonly ComboBox _box;
        private readonly List<object> _loose = new List<object>();
        internal ComboBoxItemCollection(ComboBox box) { _box = box; }
        public int Count => _box != null ? _box.Items.Count : _loose.Count;
        public object this[int index] => _box != null ? _box.Items[index] : _loose[index];
        public int Add(object item) { if (_box != null) return _box.Items.Add(item); _loose.Add(item); return _loose.Count - 1; }
        public void AddRange(object[] items) { foreach (var i in items) Add(i); }
        public bool Contains(object item) => _box != null ? _box.Items.Contains(item) : _loose.Contains(item);
        public int IndexOf(object item) => _box != null ? _box.Items.IndexOf(item) : _loose.IndexOf(item);
        public void Remove(object item) { if (_box != null) _box.Items.Remove(item); else _loose.Remove(item); }
        public void Clear() { if (_box != null) _box.Items.Clear(); else _loose.Clear(); }
        public System.Collections.IEnumerator GetEnumerator() => _box != null ? _box.Items.GetEnumerator() : _loose.GetEnumerator();
    }

    public class RepositoryItemLookUpEditBase : RepositoryItemPopupBase
    {
        private object _dataSource;
        private string _display = "", _value = "";
        public object DataSource { get => _dataSource; set { _dataSource = value; Rebind(); } }
        public string DisplayMember { get => _display; set { _display = value ?? ""; Rebind(); } }
        public string ValueMember { get => _value; set { _value = value ?? ""; Rebind(); } }
        public PopupFilterMode PopupFilterMode { get; set; }
        private void Rebind() => (Owner as LookUpEditBase)?.Rebind();

        /// <summary>The display text of the row whose value member equals value.</summary>
        public string GetDisplayText(object value)
        {
            // Only a DataSet (its first table), a DataTable or a DataView is searched in this
            // stub; any other data source falls back to the value's own text, whereas DevExpress
            // lookups also resolve display text from lists and binding sources.
            var rows = DataSource is System.Data.DataSet ds && ds.Tables.Count > 0 ? ds.Tables[0].DefaultView : DataSource is System.Data.DataTable t ? t.DefaultView : DataSource as System.Data.DataView;
            if (rows == null || string.IsNullOrEmpty(ValueMember) || !rows.Table.Columns.Contains(ValueMember)) return Convert.ToString(value);
            foreach (System.Data.DataRowView r in rows)
                if (Equals(r[ValueMember], value) || Convert.ToString(r[ValueMember]) == Convert.ToString(value))
                    return rows.Table.Columns.Contains(DisplayMember) ? Convert.ToString(r[DisplayMember]) : Convert.ToString(value);
            return NullText;
        }
    }

    public class RepositoryItemLookUpEdit : RepositoryItemLookUpEditBase
    {
        public LookUpColumnInfoCollection Columns { get; } = new LookUpColumnInfoCollection();
        public bool ShowHeader { get; set; } = true;
        public int DropDownRows { get; set; } = 7;
        public SearchMode SearchMode { get; set; }
    }

    public class RepositoryItemSearchLookUpEdit : RepositoryItemLookUpEditBase
    {
        private XtraGrid.Views.Grid.GridView _view;
        /// <summary>The popup grid view; its columns name what the popup list shows.</summary>
        public XtraGrid.Views.Grid.GridView View { get => _view ?? (_view = new XtraGrid.Views.Grid.GridView()); set => _view = value; }
        public XtraGrid.Views.Grid.GridView PopupView { get => View; set => View = value; }
    }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemLookUpEditBase
    {
        public int DropDownRows { get; set; } = 7;
        public bool IncrementalSearch { get; set; }
        public string SeparatorChar { get; set; } = ",";
        public CheckedListBoxItemCollection GetItems() => (Owner as CheckedComboBoxEdit)?.CheckItems ?? new CheckedListBoxItemCollection();
    }

    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        private string _editMask = "";
        public string EditMask { get => _editMask; set { _editMask = value; Mask.EditMask = value; OnChanged(); } }
        public CalendarView CalendarView { get; set; }
        public DefaultBoolean CalendarTimeEditing { get; set; } = DefaultBoolean.Default;
        public DefaultBoolean AllowDropDownWhenReadOnly { get; set; } = DefaultBoolean.Default;
        public RepositoryItemTimeEdit CalendarTimeProperties { get; } = new RepositoryItemTimeEdit();
    }

    public class RepositoryItemTimeEdit : RepositoryItemButtonEdit { }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit { }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        private string _caption = "";
        public string Caption { get => _caption; set { _caption = value; OnChanged(); } }
    }

    public class RepositoryItemProgressBar : RepositoryItem
    {
        public int Maximum { get; set; } = 100;
        public int Minimum { get; set; }
        public int Step { get; set; } = 10;
    }

    public class RepositoryItemMarqueeProgressBar : RepositoryItem { }
}

namespace DevExpress.XtraEditors
{
    public enum PopupFilterMode { Default, StartsWith, Contains }
}

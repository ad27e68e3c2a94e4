// Stand-in for DevExpress.XtraEditors: the editors and simple controls of 003 and 005, each a plain WinForms
// control (TextBox, ComboBox, DateTimePicker, CheckBox, Label, Button, Panel ...) with the DevExpress members
// the code sets and reads (Properties, EditValue, EditValueChanging/EditValueChanged, Appearance).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    internal static class Edit
    {
        /// <summary>Raises EditValueChanging; false when a handler cancels the change.</summary>
        internal static bool Changing(object sender, ChangingEventHandler h, object oldValue, ref object newValue)
        {
            if (h == null) return true;
            var e = new ChangingEventArgs(oldValue, newValue);
            h(sender, e);
            newValue = e.NewValue;
            return !e.Cancel;
        }
        internal static bool Same(object a, object b) => Equals(a, b) || ((a == null || a is DBNull) && (b == null || b is DBNull));
    }

    public class TextEdit : TextBox, IEditOwner
    {
        private object _value;
        private bool _sync;
        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;

        public TextEdit() : this(new RepositoryItemTextEdit()) { }
        protected TextEdit(RepositoryItemTextEdit props) { Properties = props; props.Owner = this; }

        public RepositoryItemTextEdit Properties { get; }
        public object StyleController { get; set; }
        /// <summary>The text box that takes the typing (the editor itself here).</summary>
        public TextEdit MaskBox => this;
        public MaskProperties Mask => Properties.Mask;

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object EditValue
        {
            get => _value;
            set
            {
                if (!Edit.Changing(this, EditValueChanging, _value, ref value)) return;
                bool changed = !Edit.Same(_value, value);
                _value = value;
                ShowValue();
                if (changed) OnEditValueChanged(EventArgs.Empty);
            }
        }

        protected void ShowValue()
        {
            _sync = true;
            try { Text = FormatValue(_value); } finally { _sync = false; }
        }

        protected virtual string FormatValue(object value) => Properties.FormatValue(value);

        /// <summary>The value that typed text stands for.</summary>
        protected virtual object ParseText(string text)
        {
            if (Properties.Mask.MaskType == MaskType.Numeric)
                return decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out decimal d) ? (object)d : (text.Length == 0 ? null : text);
            return text;
        }

        protected virtual void OnEditValueChanged(EventArgs e) => EditValueChanged?.Invoke(this, e);

        protected override void OnTextChanged(EventArgs e)
        {
            if (!_sync)
            {
                object nv = ParseText(Text);
                if (Edit.Changing(this, EditValueChanging, _value, ref nv))
                {
                    bool changed = !Edit.Same(_value, nv);
                    _value = nv;
                    if (changed) OnEditValueChanged(EventArgs.Empty);
                }
            }
            base.OnTextChanged(e);
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && Properties.Mask.MaskType == MaskType.Numeric && !char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar))
            {
                var nf = CultureInfo.CurrentCulture.NumberFormat;
                string k = e.KeyChar.ToString();
                bool integral = Properties.Mask.EditMask.StartsWith("d", StringComparison.OrdinalIgnoreCase);
                e.Handled = !(k == nf.NegativeSign || (!integral && (k == nf.NumberDecimalSeparator || k == nf.NumberGroupSeparator)));
            }
        }

        void IEditOwner.PropertiesChanged() => ApplyProperties();
        protected virtual void ApplyProperties()
        {
            ReadOnly = Properties.ReadOnly;
            MaxLength = Properties.MaxLength > 0 ? Properties.MaxLength : 32767;
            Properties.Appearance.ApplyTo(this);
            if (Properties.BorderStyle == BorderStyles.NoBorder) BorderStyle = System.Windows.Forms.BorderStyle.None;
        }
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit() : base(new RepositoryItemMemoEdit()) { Multiline = true; ScrollBars = ScrollBars.Vertical; }
        public new RepositoryItemMemoEdit Properties => (RepositoryItemMemoEdit)base.Properties;
        public bool UseOptimizedRendering { get; set; }
    }

    /// <summary>Common part of the editors over a ComboBox: EditValue, the events and the read-only / no-typing styles.</summary>
    public abstract class ComboEditBase : ComboBox, IEditOwner
    {
        protected object _value;
        protected bool _sync;
        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;
        public event CancelEventHandler QueryPopUp;

        protected ComboEditBase(RepositoryItemPopupBase props) { PropsBase = props; props.Owner = this; }
        internal RepositoryItemPopupBase PropsBase { get; }
        public object StyleController { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object EditValue { get => _value; set => SetValue(value, true); }

        /// <summary>Sets the value; from code (fromCode) the list follows the value.</summary>
        protected void SetValue(object value, bool fromCode)
        {
            if (!Edit.Changing(this, EditValueChanging, _value, ref value))
            {
                if (!fromCode) ShowValue();
                return;
            }
            bool changed = !Edit.Same(_value, value);
            _value = value;
            if (fromCode) ShowValue();
            if (changed) OnEditValueChanged(EventArgs.Empty);
        }

        protected virtual void OnEditValueChanged(EventArgs e) => EditValueChanged?.Invoke(this, e);

        /// <summary>Shows _value: selects its item and sets the text.</summary>
        protected abstract void ShowValue();

        protected bool NoTyping => PropsBase.ReadOnly || PropsBase.TextEditStyle != TextEditStyles.Standard;

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (NoTyping && !char.IsControl(e.KeyChar)) e.Handled = true;
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (PropsBase.ReadOnly && (e.KeyCode == Keys.Up || e.KeyCode == Keys.Down || e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back || e.KeyCode == Keys.F4))
                e.Handled = e.SuppressKeyPress = true;
            else if (NoTyping && (e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back)) e.Handled = e.SuppressKeyPress = true;
            base.OnKeyDown(e);
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (NoTyping && !PropsBase.ReadOnly && !DroppedDown && e.Button == MouseButtons.Left) DroppedDown = true;
        }

        protected override void OnDropDown(EventArgs e)
        {
            var q = new CancelEventArgs();
            if (!PropsBase.ReadOnly) QueryPopUp?.Invoke(this, q);
            if (PropsBase.ReadOnly || q.Cancel) { BeginInvoke((Action)(() => DroppedDown = false)); return; }
            base.OnDropDown(e);
        }

        void IEditOwner.PropertiesChanged() => ApplyProperties();
        protected virtual void ApplyProperties()
        {
            PropsBase.Appearance.ApplyTo(this);
            if (PropsBase.AppearanceDropDown.Font != null && PropsBase.Appearance.Font == null) Font = PropsBase.AppearanceDropDown.Font;
            if (PropsBase.BorderStyle == BorderStyles.NoBorder) FlatStyle = FlatStyle.Flat;
        }
    }

    public class ComboBoxEdit : ComboEditBase
    {
        public ComboBoxEdit() : this(new RepositoryItemComboBox()) { }
        protected ComboBoxEdit(RepositoryItemComboBox props) : base(props) { props.Items = new ComboBoxItemCollection(this); }
        public RepositoryItemComboBox Properties => (RepositoryItemComboBox)PropsBase;

        protected override void ShowValue()
        {
            _sync = true;
            try
            {
                int i = _value == null ? -1 : Items.IndexOf(_value);
                if (i < 0 && _value != null) for (int k = 0; k < Items.Count && i < 0; k++) if (Equals(Convert.ToString(Items[k]), Convert.ToString(_value))) i = k;
                SelectedIndex = i;
                Text = i >= 0 ? GetItemText(Items[i]) : Properties.FormatValue(_value);
            }
            finally { _sync = false; }
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (_sync) { base.OnSelectedIndexChanged(e); return; }
            if (SelectedIndex >= 0) SetValue(SelectedItem, false);
            base.OnSelectedIndexChanged(e);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            if (!_sync && SelectedIndex < 0 && !NoTyping) SetValue(Text, false);
            base.OnTextChanged(e);
        }
    }

    /// <summary>LookUpEdit / SearchLookUpEdit / CheckedComboBoxEdit base: a list bound to Properties.DataSource.</summary>
    public abstract class LookUpEditBase : ComboEditBase
    {
        protected LookUpEditBase(RepositoryItemLookUpEditBase props) : base(props) { DropDownStyle = ComboBoxStyle.DropDownList; }
        internal RepositoryItemLookUpEditBase LookUpProps => (RepositoryItemLookUpEditBase)PropsBase;

        internal virtual void Rebind()
        {
            _sync = true;
            try
            {
                DataSource = null;
                var p = LookUpProps;
                object src = p.DataSource is DataSet ds && ds.Tables.Count > 0 ? ds.Tables[0] : p.DataSource;
                if (src == null) return;
                DisplayMember = p.DisplayMember;
                ValueMember = HasMember(src, p.ValueMember) ? p.ValueMember : "";
                if (DisplayMember.Length > 0 && !HasMember(src, DisplayMember)) DisplayMember = "";
                DataSource = src;
            }
            finally { _sync = false; }
            ShowValue();
        }

        private static bool HasMember(object src, string name) =>
            !string.IsNullOrEmpty(name) && (src is DataTable t ? t.Columns.Contains(name) : src is DataView v ? v.Table.Columns.Contains(name) : true);

        protected override void ShowValue()
        {
            _sync = true;
            try
            {
                int found = -1;
                if (_value != null && !(_value is DBNull))
                    for (int i = 0; i < Items.Count && found < 0; i++)
                        if (Edit.Same(ValueOf(Items[i]), _value) || Convert.ToString(ValueOf(Items[i])) == Convert.ToString(_value)) found = i;
                SelectedIndex = found;
                if (found < 0 && SelectedIndex >= 0) SelectedIndex = -1;
            }
            finally { _sync = false; }
        }

        internal object ValueOf(object item) => ValueMember.Length > 0 ? FilterItemOnProperty(item, ValueMember) : item;

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            if (!_sync && SelectedIndex >= 0) SetValue(ValueOf(SelectedItem), false);
            base.OnSelectedIndexChanged(e);
        }

        protected override void ApplyProperties()
        {
            base.ApplyProperties();
            DropDownStyle = PropsBase.TextEditStyle == TextEditStyles.Standard && !PropsBase.ReadOnly ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
            AutoCompleteMode = DropDownStyle == ComboBoxStyle.DropDown ? AutoCompleteMode.SuggestAppend : AutoCompleteMode.None;
            AutoCompleteSource = DropDownStyle == ComboBoxStyle.DropDown ? AutoCompleteSource.ListItems : AutoCompleteSource.None;
        }

        /// <summary>The data row (DataRowView's row) of the chosen item, or Nothing.</summary>
        public object GetSelectedDataRow() => SelectedIndex >= 0 ? (SelectedItem is DataRowView v ? (object)v.Row : SelectedItem) : null;

        public object GetColumnValue(string fieldName) => SelectedIndex >= 0 ? FilterItemOnProperty(SelectedItem, fieldName) : null;
    }

    public class LookUpEdit : LookUpEditBase
    {
        public LookUpEdit() : base(new RepositoryItemLookUpEdit()) { }
        public RepositoryItemLookUpEdit Properties => (RepositoryItemLookUpEdit)PropsBase;
    }

    public class SearchLookUpEdit : LookUpEditBase
    {
        public SearchLookUpEdit() : base(new RepositoryItemSearchLookUpEdit()) { }
        public RepositoryItemSearchLookUpEdit Properties => (RepositoryItemSearchLookUpEdit)PropsBase;
    }

    public class CheckedListBoxItem
    {
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value, string description, CheckState state) { Value = value; Description = description; CheckState = state; }
        public object Value { get; set; }
        public string Description { get; set; }
        public CheckState CheckState { get; set; }
        public override string ToString() => Description ?? Convert.ToString(Value);
    }

    public class CheckedListBoxItemCollection : List<CheckedListBoxItem>
    {
        public List<object> GetCheckedValues() => this.Where(i => i.CheckState == CheckState.Checked).Select(i => i.Value).ToList();
    }

    /// <summary>A drop-down of check boxes; EditValue is the checked values joined by ", ".</summary>
    public class CheckedComboBoxEdit : LookUpEditBase
    {
        internal readonly CheckedListBoxItemCollection CheckItems = new CheckedListBoxItemCollection();

        public CheckedComboBoxEdit() : base(new RepositoryItemCheckedComboBoxEdit()) { DropDownHeight = 1; IntegralHeight = false; }
        public RepositoryItemCheckedComboBoxEdit Properties => (RepositoryItemCheckedComboBoxEdit)PropsBase;

        internal override void Rebind()
        {
            CheckItems.Clear();
            var p = LookUpProps;
            IEnumerable<object> rows = p.DataSource is DataTable t ? t.DefaultView.Cast<object>() : p.DataSource is DataView v ? v.Cast<object>()
                : p.DataSource is System.Collections.IEnumerable e ? e.Cast<object>() : Enumerable.Empty<object>();
            foreach (var r in rows)
            {
                object val = p.ValueMember.Length > 0 ? FilterItemOnProperty(r, p.ValueMember) : r;
                string text = p.DisplayMember.Length > 0 ? Convert.ToString(FilterItemOnProperty(r, p.DisplayMember)) : Convert.ToString(val);
                CheckItems.Add(new CheckedListBoxItem(val, text, CheckState.Unchecked));
            }
            ShowValue();
        }

        protected override void ShowValue()
        {
            string sep = Properties.SeparatorChar;
            var wanted = new HashSet<string>((Convert.ToString(_value) ?? "").Split(new[] { sep }, StringSplitOptions.RemoveEmptyEntries).Select(s => s.Trim()));
            foreach (var i in CheckItems) i.CheckState = wanted.Contains(Convert.ToString(i.Value)) ? CheckState.Checked : CheckState.Unchecked;
            _sync = true;
            try
            {
                Items.Clear();
                Items.Add(string.Join(sep + " ", CheckItems.Where(i => i.CheckState == CheckState.Checked).Select(i => i.ToString())));
                SelectedIndex = 0;
            }
            finally { _sync = false; }
        }

        public void CheckAll() => SetChecked(CheckItems.Select(i => i.Value));

        private void SetChecked(IEnumerable<object> values)
        {
            string v = string.Join(Properties.SeparatorChar + " ", values.Select(Convert.ToString));
            SetValue(v.Length == 0 ? null : v, true);
        }

        protected override void ApplyProperties() { base.ApplyProperties(); DropDownStyle = ComboBoxStyle.DropDownList; }

        protected override void OnDropDown(EventArgs e)
        {
            BeginInvoke((Action)(() => { DroppedDown = false; if (!Properties.ReadOnly) ShowChecks(); }));
        }

        private void ShowChecks()
        {
            var list = new CheckedListBox { CheckOnClick = true, BorderStyle = System.Windows.Forms.BorderStyle.None, Font = Font, IntegralHeight = false };
            foreach (var i in CheckItems) list.Items.Add(i, i.CheckState == CheckState.Checked);
            list.Size = new Size(Math.Max(Width, 150), Math.Min(CheckItems.Count, Properties.DropDownRows) * list.ItemHeight + 6);
            var host = new ToolStripControlHost(list) { Padding = Padding.Empty, Margin = Padding.Empty, AutoSize = false, Size = list.Size };
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(host);
            drop.Closed += (s, e) => { SetChecked(list.CheckedItems.Cast<CheckedListBoxItem>().Select(i => i.Value)); drop.Dispose(); };
            drop.Show(this, new Point(0, Height));
        }
    }

    public class DateEdit : DateTimePicker, IEditOwner
    {
        private object _value;
        private bool _sync;
        public event ChangingEventHandler EditValueChanging;
        public event EventHandler EditValueChanged;

        public DateEdit() : this(new RepositoryItemDateEdit()) { }
        private DateEdit(RepositoryItemDateEdit props)
        {
            PropsBase = props; props.Owner = this;
            Format = DateTimePickerFormat.Custom;
            ShowValue();
        }
        private RepositoryItemDateEdit PropsBase { get; }
        public RepositoryItemDateEdit Properties => PropsBase;
        public object StyleController { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object EditValue
        {
            get => _value;
            set
            {
                if (value is string s) value = DateTime.TryParse(s, out DateTime d) ? (object)d : null;
                if (!Edit.Changing(this, EditValueChanging, _value, ref value)) return;
                bool changed = !Edit.Same(_value, value);
                _value = value;
                ShowValue();
                if (changed) EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }

        /// <summary>The date; MinValue when the editor is empty.</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public DateTime DateTime { get => _value is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }

        private static string DefaultMask => CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;

        private void ShowValue()
        {
            _sync = true;
            try
            {
                string mask = PropsBase.Mask.EditMask;
                if (string.IsNullOrEmpty(mask)) mask = PropsBase.DisplayFormat.FormatString;
                mask = string.IsNullOrEmpty(mask) ? DefaultMask : mask.Length == 1 ? CultureInfo.CurrentCulture.DateTimeFormat.GetAllDateTimePatterns(mask[0])[0] : mask;
                if (_value is DateTime d)
                {
                    CustomFormat = mask;
                    if (d < MinDate) d = MinDate; else if (d > MaxDate) d = MaxDate;
                    Value = d;
                }
                else CustomFormat = " ";
            }
            finally { _sync = false; }
        }

        protected override void OnValueChanged(EventArgs e)
        {
            if (!_sync)
            {
                object nv = Value;
                if (Edit.Changing(this, EditValueChanging, _value, ref nv))
                {
                    bool changed = !Edit.Same(_value, nv);
                    _value = nv;
                    if (changed) EditValueChanged?.Invoke(this, EventArgs.Empty);
                }
                ShowValue();
            }
            base.OnValueChanged(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (!PropsBase.ReadOnly && (e.KeyCode == Keys.Delete || e.KeyCode == Keys.Back) && PropsBase.AllowNullInput != DefaultBoolean.False)
            {
                EditValue = null;
                e.Handled = true;
            }
            base.OnKeyDown(e);
        }

        void IEditOwner.PropertiesChanged()
        {
            Enabled = !PropsBase.ReadOnly;
            PropsBase.Appearance.ApplyTo(this);
            ShowValue();
        }
    }

    /// <summary>A time typed or stepped with the arrow keys (the part under the caret); EditValue is a DateTime.</summary>
    public class TimeEdit : TextEdit
    {
        public TimeEdit() : base(new RepositoryItemTimeEdit()) { EditValue = DateTime.Today; }
        public new RepositoryItemTimeEdit Properties => (RepositoryItemTimeEdit)base.Properties;

        private string TimeMask
        {
            get
            {
                string m = !string.IsNullOrEmpty(Properties.Mask.EditMask) ? Properties.Mask.EditMask
                    : !string.IsNullOrEmpty(Properties.DisplayFormat.FormatString) ? Properties.DisplayFormat.FormatString : CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern;
                return m.Length == 1 ? CultureInfo.CurrentCulture.DateTimeFormat.GetAllDateTimePatterns(m[0])[0] : m;
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public DateTime Time { get => EditValue is DateTime d ? d : DateTime.MinValue; set => EditValue = value; }
        public void RefreshEditValue() { ShowValue(); }

        protected override string FormatValue(object value) => value is DateTime d ? d.ToString(TimeMask) : "";

        protected override object ParseText(string text) =>
            DateTime.TryParseExact(text, TimeMask, CultureInfo.CurrentCulture, DateTimeStyles.None, out DateTime d) ? Time.Date + d.TimeOfDay
            : DateTime.TryParse(text, out d) ? Time.Date + d.TimeOfDay : EditValue;

        protected override void OnLeave(EventArgs e) { ShowValue(); base.OnLeave(e); }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if ((e.KeyCode == Keys.Up || e.KeyCode == Keys.Down) && !ReadOnly)
            {
                int caret = SelectionStart, sign = e.KeyCode == Keys.Up ? 1 : -1;
                char part = FieldAt(caret);
                var t = Time;
                t = part == 'H' || part == 'h' ? t.AddHours(sign) : part == 's' ? t.AddSeconds(sign) : part == 't' ? t.AddHours(12 * sign) : t.AddMinutes(sign);
                EditValue = t.Date == Time.Date ? t : Time.Date + t.TimeOfDay;
                SelectionStart = Math.Min(caret, Text.Length);
                e.Handled = e.SuppressKeyPress = true;
            }
            base.OnKeyDown(e);
        }

        /// <summary>The format letter of the field at a text position (the shown text follows the mask's layout).</summary>
        private char FieldAt(int pos)
        {
            string m = TimeMask;
            int text = 0;
            for (int i = 0; i < m.Length; i++)
            {
                char c = m[i];
                int run = 1;
                while (i + run < m.Length && m[i + run] == c) run++;
                int width = "Hhmst".IndexOf(c) >= 0 ? (c == 't' ? (run == 1 ? 1 : 2) : Math.Max(2, run)) : run;
                if (pos <= text + width && "Hhmst".IndexOf(c) >= 0) return c;
                text += width;
                i += run - 1;
            }
            return 'm';
        }
    }

    public class CheckEdit : CheckBox, IEditOwner
    {
        public event EventHandler EditValueChanged;
        public CheckEdit() { Properties = new RepositoryItemCheckEdit(); Properties.Owner = this; }
        public RepositoryItemCheckEdit Properties { get; }
        public object StyleController { get; set; }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object EditValue
        {
            get => Checked;
            set => Checked = value != null && !(value is DBNull) && Convert.ToBoolean(value);
        }

        protected override void OnCheckedChanged(EventArgs e)
        {
            base.OnCheckedChanged(e);
            EditValueChanged?.Invoke(this, e);
        }

        void IEditOwner.PropertiesChanged()
        {
            Text = Properties.Caption;
            AutoCheck = !Properties.ReadOnly;
            Properties.Appearance.ApplyTo(this);
        }
    }

    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }

    public class LabelControl : Label
    {
        private LabelAutoSizeMode _mode;
        public LabelControl()
        {
            AutoSize = true;
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => { Appearance.ApplyTo(this); TextAlign = Appearance.TextOptions.ToContentAlignment(TextAlign); };
        }
        public AppearanceObject Appearance { get; }
        public LabelAutoSizeMode AutoSizeMode { get => _mode; set { _mode = value; AutoSize = value != LabelAutoSizeMode.None && value != LabelAutoSizeMode.Vertical; } }
    }

    public class SimpleButton : Button
    {
        public SimpleButton() { Appearance = new AppearanceObject(); Appearance.Changed += (s, e) => Appearance.ApplyTo(this); }
        public AppearanceObject Appearance { get; }
        public object StyleController { get; set; }
    }

    public class PanelControl : Panel, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public PanelControl()
        {
            Appearance = new AppearanceObject();
            Appearance.Changed += (s, e) => Appearance.ApplyTo(this);
            BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
        }
        public AppearanceObject Appearance { get; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
    }

    public class SplitterControl : Splitter { }

    public class CheckedListBoxControl : CheckedListBox, System.ComponentModel.ISupportInitialize
    {
        public CheckedListBoxControl() { CheckOnClick = true; Items = new CheckedListBoxControlItems(this); }
        public int ItemCount => base.Items.Count;
        public new CheckedListBoxControlItems Items { get; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    /// <summary>The list's items; Add takes the check state too.</summary>
    public class CheckedListBoxControlItems : System.Collections.IEnumerable
    {
        private readonly CheckedListBox _box;
        internal CheckedListBoxControlItems(CheckedListBox box) { _box = box; }
        public int Count => _box.Items.Count;
        public object this[int index] => _box.Items[index];
        public int Add(object value) => _box.Items.Add(value);
        public int Add(object value, bool isChecked) => _box.Items.Add(value, isChecked);
        public int Add(object value, CheckState state, bool enabled) => _box.Items.Add(value, state);
        public void Clear() => _box.Items.Clear();
        public void Remove(object value) => _box.Items.Remove(value);
        public System.Collections.IEnumerator GetEnumerator() => _box.Items.GetEnumerator();
    }

    public class ProgressBarControl : ProgressBar, IEditOwner
    {
        public ProgressBarControl() { Properties = new RepositoryItemProgressBar(); Properties.Owner = this; }
        public RepositoryItemProgressBar Properties { get; }
        public int Position { get => Value; set => Value = Math.Max(Minimum, Math.Min(Maximum, value)); }
        public new void PerformStep() { Step = Properties.Step; base.PerformStep(); }
        void IEditOwner.PropertiesChanged() { Minimum = Properties.Minimum; Maximum = Properties.Maximum; Step = Properties.Step; }
    }

    public class MarqueeProgressBarControl : ProgressBar
    {
        public MarqueeProgressBarControl() { Style = ProgressBarStyle.Marquee; Properties = new RepositoryItemMarqueeProgressBar(); }
        public RepositoryItemMarqueeProgressBar Properties { get; }
        public object EditValue { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public class CalendarControl : MonthCalendar
    {
        public CalendarControl() { MaxSelectionCount = 1; }
        public RepositoryItemDateEdit CalendarTimeProperties { get; } = new RepositoryItemDateEdit();
        public bool HighlightTodayCell { get; set; } = true;
        public DateTime DateTime { get => SelectionStart; set => SetDate(value); }
    }
}

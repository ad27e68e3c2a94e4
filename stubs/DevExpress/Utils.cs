// Stand-in for DevExpress.Utils, DevExpress.Data and DevExpress.LookAndFeel (appearance, formats, enums)
// as the forms of 003 and 005 use them; the controls built on them are plain WinForms controls.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;

namespace DevExpress.Utils
{
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum DefaultBoolean { True, False, Default }

    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
    }

    public class TextOptions
    {
        private readonly AppearanceObject _owner;
        private HorzAlignment _h;
        private VertAlignment _v;
        internal TextOptions(AppearanceObject owner) { _owner = owner; }
        public HorzAlignment HAlignment { get => _h; set { _h = value; _owner.OnChanged(); } }
        public VertAlignment VAlignment { get => _v; set { _v = value; _owner.OnChanged(); } }

        internal ContentAlignment ToContentAlignment(ContentAlignment current)
        {
            int col = _h == HorzAlignment.Center ? 1 : _h == HorzAlignment.Far ? 2 : _h == HorzAlignment.Near ? 0 : -1;
            int row = _v == VertAlignment.Center ? 1 : _v == VertAlignment.Bottom ? 2 : _v == VertAlignment.Top ? 0 : -1;
            int cur = (int)Math.Log((int)current, 2);
            if (col < 0) col = cur % 4;
            if (row < 0) row = cur / 4;
            return (ContentAlignment)(1 << (row * 4 + col));
        }
    }

    /// <summary>Colours and font of a control part; a change is applied to the owner at once.</summary>
    public class AppearanceObject
    {
        private Font _font;
        private Color _fore = Color.Empty, _back = Color.Empty, _back2 = Color.Empty, _border = Color.Empty;
        public event EventHandler Changed;
        public AppearanceObject() { Options = new AppearanceOptions(); TextOptions = new TextOptions(this); }
        public AppearanceOptions Options { get; }
        public TextOptions TextOptions { get; }
        public Font Font { get => _font; set { _font = value; Options.UseFont = value != null; OnChanged(); } }
        /// <summary>
        /// Setting a colour leaves its Use flag in Options unchanged, and only Font turns its flag
        /// on here. DevExpress turns on the matching Use option whenever an appearance property is
        /// set.
        /// </summary>
        public Color ForeColor { get => _fore; set { _fore = value; OnChanged(); } }
        public Color BackColor { get => _back; set { _back = value; OnChanged(); } }
        public Color BackColor2 { get => _back2; set { _back2 = value; OnChanged(); } }
        public Color BorderColor { get => _border; set { _border = value; OnChanged(); } }
        public LinearGradientMode GradientMode { get; set; }
        internal void OnChanged() => Changed?.Invoke(this, EventArgs.Empty);

        /// <summary>Puts the set font and colours on a WinForms control.</summary>
        internal void ApplyTo(System.Windows.Forms.Control c)
        {
            if (_font != null) c.Font = _font;
            if (!_fore.IsEmpty) c.ForeColor = _fore;
            // A translucent back colour is skipped on text boxes, since WinForms throws when such
            // a control gets a transparent BackColor. ApplyTo leaves BackColor2, BorderColor,
            // GradientMode and TextOptions unapplied.
            if (!_back.IsEmpty && !(c is System.Windows.Forms.TextBoxBase && _back.A < 255)) c.BackColor = _back;
        }
    }

    /// <summary>How an editor or grid column turns a value into text.</summary>
    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";

        internal string Format(object value)
        {
            if (value == null || value is DBNull) return "";
            if (string.IsNullOrEmpty(FormatString) || FormatType == FormatType.None) return Convert.ToString(value, CultureInfo.CurrentCulture);
            string fmt = FormatString.Contains("{") ? FormatString : "{0:" + FormatString + "}";
            try
            {
                if (FormatType == FormatType.Numeric && value is string s && double.TryParse(s, out double d)) value = d;
                return string.Format(CultureInfo.CurrentCulture, fmt, value);
            }
            catch (FormatException) { return Convert.ToString(value, CultureInfo.CurrentCulture); }
        }
    }
}

namespace DevExpress.Data
{
    public enum SummaryItemType { Sum, Min, Max, Count, Average, Custom, None }
    public enum ColumnSortOrder { None, Ascending, Descending }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }

    public class UserLookAndFeel
    {
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public bool UseDefaultLookAndFeel { get; set; } = true;
    }
}

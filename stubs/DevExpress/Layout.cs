// Stand-in for DevExpress.XtraLayout (LayoutControl and its items: each control is put where its item's
// designer location and size say, with the item's caption at its left; tabbed groups become a TabControl),
// DevExpress.XtraNavBar.NavBarControl (a panel) and the DevExpress tile controls (a flow of flat buttons).
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, Custom }

    public abstract class BaseLayoutItem : Component, ISupportInitialize
    {
        private LayoutVisibility _visibility;
        internal LayoutControl Owner;
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public string CustomizationFormText { get; set; } = "";
        public Point Location { get; set; }
        public Size Size { get; set; }
        /// <summary>
        /// MinSize, MaxSize and SizeConstraintsType are only stored in this stub and Place never
        /// reads them, whereas DevExpress keeps an item with Custom constraints within these sizes.
        /// </summary>
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Size TextSize { get; set; }
        public bool TextVisible { get; set; } = true;
        public int TextToControlDistance { get; set; } = 5;
        public bool AllowHotTrack { get; set; }
        public LayoutVisibility Visibility { get => _visibility; set { _visibility = value; Owner?.PerformLayout(); } }
        internal bool Shown => _visibility != LayoutVisibility.Never && _visibility != LayoutVisibility.OnlyInCustomization;
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class LayoutControlItem : BaseLayoutItem
    {
        internal Label Caption;
        public Control Control { get; set; }
    }

    public class EmptySpaceItem : BaseLayoutItem { }

    public class LayoutItemCollection : List<BaseLayoutItem>
    {
        public void AddRange(BaseLayoutItem[] items) => base.AddRange(items);
    }

    public class LayoutControlGroup : BaseLayoutItem
    {
        public LayoutItemCollection Items { get; } = new LayoutItemCollection();
        public bool GroupBordersVisible { get; set; } = true;
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; } = DefaultBoolean.Default;
    }

    public class TabbedControlGroup : BaseLayoutItem
    {
        internal LayoutControlGroup Wanted;
        internal TabControl Tabs;
        public TabbedGroupPages TabPages { get; }
        public TabbedControlGroup() { TabPages = new TabbedGroupPages(this); }

        public LayoutControlGroup SelectedTabPage
        {
            get => Tabs?.SelectedTab?.Tag as LayoutControlGroup ?? Wanted;
            set { Wanted = value; var p = Tabs?.TabPages.Cast<TabPage>().FirstOrDefault(t => t.Tag == value); if (p != null) Tabs.SelectedTab = p; }
        }
        public int SelectedTabPageIndex
        {
            get => SelectedTabPage == null ? -1 : TabPages.IndexOf(SelectedTabPage);
            set { if (value >= 0 && value < TabPages.Count) SelectedTabPage = TabPages[value]; }
        }
        public string SelectedTabPageName
        {
            get => SelectedTabPage?.Name ?? "";
            set => SelectedTabPage = TabPages.FirstOrDefault(p => p.Name == value) ?? SelectedTabPage;
        }
    }

    public class TabbedGroupPages : List<LayoutControlGroup>
    {
        private readonly TabbedControlGroup _g;
        internal TabbedGroupPages(TabbedControlGroup g) { _g = g; }
        public void AddRange(BaseLayoutItem[] pages) { base.AddRange(pages.Cast<LayoutControlGroup>()); _g.Owner?.PerformLayout(); }
        public new bool Remove(LayoutControlGroup page)
        {
            bool r = base.Remove(page);
            var tab = _g.Tabs?.TabPages.Cast<TabPage>().FirstOrDefault(t => t.Tag == page);
            if (tab != null) { _g.Tabs.TabPages.Remove(tab); foreach (Control c in tab.Controls.Cast<Control>().ToList()) c.Visible = false; }
            return r;
        }
    }

    public class OptionsCustomizationForm
    {
        public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; }
    }

    /// <summary>Places its controls where their layout items say, the caption of an item at its left.</summary>
    public class LayoutControl : Panel, ISupportInitialize
    {
        private const int Indent = 10, ItemPad = 2;
        private LayoutControlGroup _root;
        public LayoutControlGroup Root { get => _root; set { _root = value; PerformLayout(); } }
        public LayoutItemCollection HiddenItems { get; } = new LayoutItemCollection();
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public void BeginInit() { }
        public void EndInit() => PerformLayout();

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            if (_root == null) return;
            int pad = _root.GroupBordersVisible || _root.EnableIndentsWithoutBorders == DefaultBoolean.True ? Indent : 0;
            var area = new Rectangle(pad, pad, ClientSize.Width - 2 * pad, ClientSize.Height - 2 * pad);
            Size design = new Size(_root.Size.Width - 2 * pad, _root.Size.Height - 2 * pad);
            Place(_root, this, area, design, true);
        }

        /// <summary>Lays out a group's items in area; items that reach the group's right or bottom edge stretch with it.</summary>
        private void Place(LayoutControlGroup g, Control parent, Rectangle area, Size design, bool shown)
        {
            foreach (var item in g.Items)
            {
                item.Owner = this;
                var r = new Rectangle(area.X + item.Location.X, area.Y + item.Location.Y, item.Size.Width, item.Size.Height);
                if (design.Width > 0 && item.Location.X + item.Size.Width >= design.Width) r.Width += area.Width - design.Width;
                if (design.Height > 0 && item.Location.Y + item.Size.Height >= design.Height) r.Height += area.Height - design.Height;
                bool vis = shown && item.Shown;
                switch (item)
                {
                    case LayoutControlItem li when li.Control != null:
                        var c = li.Control;
                        if (c.Parent != parent) parent.Controls.Add(c);
                        var inner = Rectangle.Inflate(r, -ItemPad, -ItemPad);
                        if (li.TextVisible && li.TextSize.Width > 0)
                        {
                            if (li.Caption == null) li.Caption = new Label { AutoSize = false, TextAlign = ContentAlignment.MiddleLeft };
                            if (li.Caption.Parent != parent) parent.Controls.Add(li.Caption);
                            li.Caption.Text = li.Text;
                            li.Caption.Bounds = new Rectangle(inner.X, inner.Y, li.TextSize.Width, inner.Height);
                            li.Caption.Visible = vis;
                            int off = li.TextSize.Width + li.TextToControlDistance;
                            inner = new Rectangle(inner.X + off, inner.Y, Math.Max(0, inner.Width - off), inner.Height);
                        }
                        c.Bounds = new Rectangle(inner.X, inner.Y, inner.Width, c is TextBoxBase tb && !tb.Multiline || c is ComboBox || c is DateTimePicker ? Math.Min(c.Height, inner.Height) : inner.Height);
                        if (!vis) c.Visible = false;
                        break;
                    case TabbedControlGroup tg:
                        // The tab control is built only once, from the pages present at the first
                        // layout, so pages added to TabPages later get no tab in this stub, unlike
                        // DevExpress, which shows them.
                        if (tg.Tabs == null)
                        {
                            tg.Tabs = new TabControl();
                            foreach (var p in tg.TabPages) tg.Tabs.TabPages.Add(new TabPage(p.Text) { Name = p.Name, Tag = p });
                            parent.Controls.Add(tg.Tabs);
                            tg.SelectedTabPage = tg.Wanted;
                        }
                        tg.Tabs.Bounds = Rectangle.Inflate(r, -ItemPad, -ItemPad);
                        tg.Tabs.Visible = vis;
                        foreach (TabPage tp in tg.Tabs.TabPages)
                        {
                            var page = (LayoutControlGroup)tp.Tag;
                            var client = tp.ClientRectangle;
                            Place(page, tp, new Rectangle(Indent / 2, Indent / 2, client.Width - Indent, client.Height - Indent), page.Size, vis && page.Shown);
                        }
                        break;
                    case LayoutControlGroup sub:
                        // A bordered group is only indented here, with no frame or caption drawn,
                        // unlike DevExpress, which draws the group's border with its Text as the
                        // caption.
                        Place(sub, parent, sub.GroupBordersVisible ? Rectangle.Inflate(r, -Indent, -Indent) : r, sub.Size, vis);
                        break;
                }
            }
        }
    }
}

namespace DevExpress.XtraNavBar
{
    public class OptionsNavPane
    {
        /// <summary>
        /// Only stored in this stub and nothing reads it, while DevExpress uses it as the width of
        /// the expanded navigation pane.
        /// </summary>
        public int ExpandedWidth { get; set; }
    }

    public class NavBarControl : Panel, ISupportInitialize
    {
        public OptionsNavPane OptionsNavPane { get; } = new OptionsNavPane();
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraEditors
{
    public enum TileControlScrollMode { Default, None, ScrollButtons, ScrollBar, TouchScrollBar }
    public enum TileItemCheckMode { Default, None, Single, Multiple }
    public enum TileControlLayoutMode { Default, Adaptive }
    public enum TileItemBorderVisibility { Auto, Always, Never }
    public enum TileItemSize { Default, Small, Medium, Wide, Large }
    public enum TileItemImageScaleMode { Default, NoScale, Squeeze, ZoomInside, ZoomOutside, Stretch, StretchHorizontal, StretchVertical }
    public enum TileItemContentAlignment { Default, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight, Manual }

    public class TileItemAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
    }

    public class TileItemEventArgs : EventArgs
    {
        public TileItemEventArgs(TileItem item) { Item = item; }
        public TileItem Item { get; }
    }
    public delegate void TileItemClickEventHandler(object sender, TileItemEventArgs e);

    /// <summary>One tile: a flat button in its control's flow.</summary>
    public class TileItem : Component
    {
        internal readonly Button Button = new Button { FlatStyle = FlatStyle.Flat, UseMnemonic = false };
        public event TileItemClickEventHandler ItemClick;

        public TileItem()
        {
            Button.FlatAppearance.BorderSize = 0;
            Button.Click += (s, e) => ItemClick?.Invoke(this, new TileItemEventArgs(this));
            AppearanceItem.Normal.Changed += (s, e) => AppearanceItem.Normal.ApplyTo(Button);
        }

        public string Name { get => Button.Name; set => Button.Name = value; }
        public string Text { get => Button.Text; set => Button.Text = value; }
        public object Tag { get; set; }
        public bool Enabled { get => Button.Enabled; set => Button.Enabled = value; }
        public bool Visible { get => Button.Visible; set => Button.Visible = value; }
        public TileItemSize ItemSize { get; set; }
        public TileItemAppearances AppearanceItem { get; } = new TileItemAppearances();
        public Image BackgroundImage { get => Button.BackgroundImage; set => Button.BackgroundImage = value; }
        public TileItemImageScaleMode BackgroundImageScaleMode
        {
            get => _scale;
            // Only Stretch and NoScale get a layout of their own; every other mode, including
            // ZoomOutside and the one-axis stretches, is shown as Zoom, unlike DevExpress, which
            // scales each mode as named.
            set { _scale = value; Button.BackgroundImageLayout = value == TileItemImageScaleMode.Stretch ? ImageLayout.Stretch : value == TileItemImageScaleMode.NoScale ? ImageLayout.Center : ImageLayout.Zoom; }
        }
        private TileItemImageScaleMode _scale;
        /// <summary>
        /// Only stored: the button places its background image by the scale mode alone, not by this
        /// alignment as DevExpress does.
        /// </summary>
        public TileItemContentAlignment BackgroundImageAlignment { get; set; }
        public TileItemContentAlignment TextAlignment
        {
            get => _textAlign;
            set { _textAlign = value; if (value != TileItemContentAlignment.Default && value != TileItemContentAlignment.Manual) Button.TextAlign = (ContentAlignment)(1 << ((int)value - 1) / 3 * 4 + ((int)value - 1) % 3); }
        }
        private TileItemContentAlignment _textAlign;
    }

    public class TileItemCollection : List<TileItem>
    {
        private readonly TileGroup _g;
        internal TileItemCollection(TileGroup g) { _g = g; }
        public new void Add(TileItem item) { base.Add(item); _g.Control?.Arrange(); }
        public new void Clear() { foreach (var i in this) i.Button.Parent?.Controls.Remove(i.Button); base.Clear(); _g.Control?.Arrange(); }
        public new void Remove(TileItem item) { item.Button.Parent?.Controls.Remove(item.Button); base.Remove(item); _g.Control?.Arrange(); }
    }

    public class TileGroup : Component
    {
        internal TileControl Control;
        public TileGroup() { Items = new TileItemCollection(this); }
        public string Name { get; set; } = "";
        public string Text { get; set; } = "";
        public TileItemCollection Items { get; }
    }

    public class TileGroupCollection : List<TileGroup>
    {
        private readonly TileControl _c;
        internal TileGroupCollection(TileControl c) { _c = c; }
        public new void Add(TileGroup g) { g.Control = _c; base.Add(g); _c.Arrange(); }
    }

    /// <summary>Tiles in rows, group after group, scrolled when they do not fit.</summary>
    public class TileControl : FlowLayoutPanel
    {
        private int _itemSize = 120, _indent = 10, _groupIndent = 24;
        public TileControl() { AutoScroll = true; WrapContents = true; Groups = new TileGroupCollection(this); }
        public TileGroupCollection Groups { get; }
        public int ItemSize { get => _itemSize; set { _itemSize = value; Arrange(); } }
        public int IndentBetweenItems { get => _indent; set { _indent = value; Arrange(); } }
        public int IndentBetweenGroups { get => _groupIndent; set { _groupIndent = value; Arrange(); } }
        public Padding ItemPadding { get; set; }
        /// <summary>
        /// This option and the ones below it are only stored, and Arrange reads none of them,
        /// whereas DevExpress uses them for dragging, scrolling, checking, arrival animation and
        /// the direction and columns of the layout.
        /// </summary>
        public bool AllowDrag { get; set; }
        public TileControlScrollMode ScrollMode { get; set; }
        public TileItemCheckMode ItemCheckMode { get; set; }
        public bool AnimateArrival { get; set; }
        public TileControlLayoutMode LayoutMode { get; set; }
        public Orientation Orientation { get; set; }
        public HorzAlignment HorizontalContentAlignment { get; set; }
        public VertAlignment VerticalContentAlignment { get; set; }
        public int ColumnCount { get; set; }
        public TileItemBorderVisibility ItemBorderVisibility { get; set; }

        internal void Arrange()
        {
            SuspendLayout();
            Controls.Clear();
            foreach (var g in Groups)
            {
                TileItem last = null;
                foreach (var i in g.Items)
                {
                    int h = i.ItemSize == TileItemSize.Small ? _itemSize / 2 : i.ItemSize == TileItemSize.Large ? 2 * _itemSize + _indent : _itemSize;
                    int w = i.ItemSize == TileItemSize.Wide || i.ItemSize == TileItemSize.Large ? 2 * _itemSize + _indent : h;
                    i.Button.Size = new Size(w, h);
                    i.Button.Margin = new Padding(0, 0, _indent, _indent);
                    i.Button.Padding = ItemPadding;
                    Controls.Add(i.Button);
                    last = i;
                }
                // The flow break after each group's last tile stacks the groups from top to
                // bottom, with IndentBetweenGroups below each one. The DevExpress control, which
                // is horizontal by default, places groups side by side instead.
                if (last != null) { SetFlowBreak(last.Button, true); last.Button.Margin = new Padding(0, 0, _indent, _groupIndent); }
            }
            ResumeLayout();
        }
    }
}

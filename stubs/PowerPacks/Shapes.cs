// Stand-in for Microsoft.VisualBasic.PowerPacks (ShapeContainer, Shape, LineShape): the container covers its
// parent, lies behind the parent's other controls and draws its lines.
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks
{
    /// <summary>
    /// Each property change repaints the container the shape was added to, and the container fills
    /// its parent behind the other controls and paints its visible shapes in the order they were
    /// added.
    /// </summary>
    public abstract class Shape : Component
    {
        private Color _border = SystemColors.WindowText;
        private int _width = 1;
        private bool _visible = true;
        internal ShapeContainer Owner;
        public string Name { get; set; } = "";
        public Color BorderColor { get => _border; set { _border = value; Invalidate(); } }
        public int BorderWidth { get => _width; set { _width = value; Invalidate(); } }
        public bool Visible { get => _visible; set { _visible = value; Invalidate(); } }
        public AnchorStyles Anchor { get; set; } = AnchorStyles.Top | AnchorStyles.Left;
        public Cursor Cursor { get; set; }
        public AccessibleRole AccessibleRole { get; set; }
        protected void Invalidate() => Owner?.Invalidate();
        internal abstract void Draw(Graphics g);
    }

    public class LineShape : Shape
    {
        private int _x1, _y1, _x2, _y2;
        public LineShape() { }
        public LineShape(int x1, int y1, int x2, int y2) { _x1 = x1; _y1 = y1; _x2 = x2; _y2 = y2; }
        public int X1 { get => _x1; set { _x1 = value; Invalidate(); } }
        public int Y1 { get => _y1; set { _y1 = value; Invalidate(); } }
        public int X2 { get => _x2; set { _x2 = value; Invalidate(); } }
        public int Y2 { get => _y2; set { _y2 = value; Invalidate(); } }
        public Point StartPoint { get => new Point(_x1, _y1); set { _x1 = value.X; _y1 = value.Y; Invalidate(); } }
        public Point EndPoint { get => new Point(_x2, _y2); set { _x2 = value.X; _y2 = value.Y; Invalidate(); } }

        internal override void Draw(Graphics g)
        {
            using (var pen = new Pen(BorderColor, BorderWidth)) g.DrawLine(pen, _x1, _y1, _x2, _y2);
        }
    }

    public class ShapeCollection : List<Shape>
    {
        private readonly ShapeContainer _owner;
        internal ShapeCollection(ShapeContainer owner) { _owner = owner; }
        public new void Add(Shape s) { s.Owner = _owner; base.Add(s); _owner.Invalidate(); }
        public void AddRange(Shape[] shapes) { foreach (var s in shapes) Add(s); }
    }

    public class ShapeContainer : UserControl
    {
        public ShapeContainer()
        {
            Shapes = new ShapeCollection(this);
            Dock = DockStyle.Fill;
            SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
            BackColor = Color.Transparent;
        }

        public ShapeCollection Shapes { get; }

        protected override void OnParentChanged(System.EventArgs e) { base.OnParentChanged(e); SendToBack(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            foreach (var s in Shapes) if (s.Visible) s.Draw(e.Graphics);
        }
    }
}

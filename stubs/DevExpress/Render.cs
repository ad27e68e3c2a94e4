// Part of the DevExpress stand-in (printing system): lays out titled tables on pages, for a PDF file (PDFsharp)
// and for a printer (System.Drawing.Printing). Used by the grid's PDF export and by XtraReport's preview,
// Print and ExportToPdf.
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace DevExpress.Printing
{
    internal sealed class TableSection
    {
        internal TableSection(string title, string[] heads, List<string[]> rows, bool[] rightAlign)
        { Title = title; Heads = heads; Rows = rows; Right = rightAlign; }
        internal readonly string Title;
        internal readonly string[] Heads;
        internal readonly List<string[]> Rows;
        internal readonly bool[] Right;

        internal static TableSection From(DataTable t, string title)
        {
            var cols = t.Columns.Cast<DataColumn>().Where(c => c.DataType != typeof(byte[])).ToList();
            var numeric = cols.Select(c => c.DataType.IsPrimitive && c.DataType != typeof(bool) && c.DataType != typeof(char) || c.DataType == typeof(decimal)).ToArray();
            var rows = t.DefaultView.Cast<DataRowView>().Select(r => cols.Select(c => Text(r[c.ColumnName])).ToArray()).ToList();
            return new TableSection(title, cols.Select(c => c.Caption).ToArray(), rows, numeric);
        }

        private static string Text(object v) =>
            v == null || v is DBNull ? "" : v is DateTime d ? (d.TimeOfDay == TimeSpan.Zero ? d.ToShortDateString() : d.ToString("g"))
            : v is decimal m ? m.ToString("#,##0.00##") : v is double f ? f.ToString("#,##0.00##") : Convert.ToString(v);
    }

    /// <summary>Something to draw on, in points.</summary>
    internal interface ICanvas
    {
        double Width { get; }
        double Height { get; }
        double Measure(string s, bool bold, bool big);
        void Text(string s, bool bold, bool big, double x, double y, double w, double h, bool right);
        void Line(double x1, double y1, double x2, double y2);
        void Shade(double x, double y, double w, double h);
    }

    /// <summary>Fills page after page with the sections' tables; each call draws one page.</summary>
    internal sealed class TablePages
    {
        private const double LineH = 14;
        private readonly IList<TableSection> _sections;
        private int _section, _row = -1;    // _row -1: the section's title and head are still to come

        internal TablePages(IList<TableSection> sections) { _sections = sections; }

        internal bool Wide => _sections.Any(s => s.Heads.Length > 7);

        /// <summary>Draws the next page; true while more pages follow.</summary>
        internal bool RenderPage(ICanvas c)
        {
            double y = 0;
            while (_section < _sections.Count)
            {
                var s = _sections[_section];
                var w = Widths(c, s);
                if (_row < 0)
                {
                    if (y > 0 && y + 3 * LineH > c.Height) return true;
                    if (!string.IsNullOrEmpty(s.Title)) { c.Text(s.Title, true, true, 0, y, c.Width, 20, false); y += 24; }
                    _row = 0;
                    y = Row(c, s.Heads, w, y, null, true);
                }
                else if (y == 0) y = Row(c, s.Heads, w, y, null, true);
                for (; _row < s.Rows.Count; _row++)
                {
                    if (y + LineH > c.Height) return true;
                    y = Row(c, s.Rows[_row], w, y, s.Right, false);
                }
                _section++;
                _row = -1;
                y += LineH;
            }
            return false;
        }

        private readonly Dictionary<TableSection, double[]> _widths = new Dictionary<TableSection, double[]>();

        private double[] Widths(ICanvas c, TableSection s)
        {
            if (_widths.TryGetValue(s, out var w)) return w;
            var need = s.Heads.Select((h, i) => Math.Max(c.Measure(h, true, false), s.Rows.Take(200).Select(r => c.Measure(r[i] ?? "", false, false)).DefaultIfEmpty(0).Max()) + 6).ToArray();
            double total = Math.Max(need.Sum(), 1), scale = Math.Min(1, c.Width / total);
            return _widths[s] = need.Select(n => n * scale).ToArray();
        }

        private static double Row(ICanvas c, string[] cells, double[] w, double y, bool[] right, bool head)
        {
            if (head) c.Shade(0, y, w.Sum(), LineH);
            double x = 0;
            for (int i = 0; i < cells.Length; i++)
            {
                c.Text(Fit(c, cells[i] ?? "", head, w[i] - 6), head, false, x + 3, y, w[i] - 6, LineH, right != null && right[i]);
                x += w[i];
            }
            c.Line(0, y + LineH, w.Sum(), y + LineH);
            return y + LineH;
        }

        private static string Fit(ICanvas c, string s, bool bold, double width)
        {
            if (c.Measure(s, bold, false) <= width) return s;
            while (s.Length > 1 && c.Measure(s + "…", bold, false) > width) s = s.Substring(0, s.Length - 1);
            return s + "…";
        }

        /// <summary>Writes the sections to a PDF file, A4, landscape when a table is wide.</summary>
        internal static void WritePdf(string path, IList<TableSection> sections)
        {
            FontFiles.Install();
            var pages = new TablePages(sections);
            using (var doc = new PdfDocument())
            {
                bool more = true;
                while (more)
                {
                    var page = doc.AddPage();
                    page.Size = PdfSharp.PageSize.A4;
                    page.Orientation = pages.Wide ? PdfSharp.PageOrientation.Landscape : PdfSharp.PageOrientation.Portrait;
                    using (var g = XGraphics.FromPdfPage(page))
                        more = pages.RenderPage(new PdfCanvas(g, page.Width.Point, page.Height.Point, 30));
                }
                doc.Save(path);
            }
        }

        /// <summary>Prints the sections on a printer (the default one when printerName is empty).</summary>
        internal static void Print(IList<TableSection> sections, string printerName, string documentName)
        {
            using (var doc = new PrintDocument { DocumentName = documentName })
            {
                if (!string.IsNullOrEmpty(printerName)) doc.PrinterSettings.PrinterName = printerName;
                Print(doc, sections);
            }
        }

        internal static void Print(PrintDocument doc, IList<TableSection> sections)
        {
            var pages = new TablePages(sections);
            doc.DefaultPageSettings.Landscape = pages.Wide;
            doc.PrintPage += (s, e) => e.HasMorePages = pages.RenderPage(new GdiCanvas(e));
            doc.Print();
        }
    }

    internal sealed class PdfCanvas : ICanvas
    {
        private readonly XGraphics _g;
        private readonly double _m;
        private static readonly XFont Font = new XFont("DejaVu Sans", 8), Bold = new XFont("DejaVu Sans", 8, XFontStyleEx.Bold), Big = new XFont("DejaVu Sans", 12, XFontStyleEx.Bold);
        internal PdfCanvas(XGraphics g, double width, double height, double margin) { _g = g; _m = margin; Width = width - 2 * margin; Height = height - 2 * margin; }
        public double Width { get; }
        public double Height { get; }
        private static XFont F(bool bold, bool big) => big ? Big : bold ? Bold : Font;
        public double Measure(string s, bool bold, bool big) => _g.MeasureString(s, F(bold, big)).Width;
        public void Text(string s, bool bold, bool big, double x, double y, double w, double h, bool right)
            => _g.DrawString(s, F(bold, big), XBrushes.Black, new XRect(_m + x, _m + y, w, h), right ? XStringFormats.CenterRight : XStringFormats.CenterLeft);
        public void Line(double x1, double y1, double x2, double y2) => _g.DrawLine(XPens.Gray, _m + x1, _m + y1, _m + x2, _m + y2);
        public void Shade(double x, double y, double w, double h) => _g.DrawRectangle(XBrushes.LightGray, _m + x, _m + y, w, h);
    }

    internal sealed class GdiCanvas : ICanvas
    {
        private readonly Graphics _g;
        private readonly float _x, _y;
        private static readonly Font Font = new Font(FontFamily.GenericSansSerif, 8), Bold = new Font(FontFamily.GenericSansSerif, 8, FontStyle.Bold), Big = new Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold);
        internal GdiCanvas(PrintPageEventArgs e)
        {
            _g = e.Graphics;
            _g.PageUnit = GraphicsUnit.Point;
            var m = e.MarginBounds;    // hundredths of an inch
            _x = m.Left * 0.72f; _y = m.Top * 0.72f;
            Width = m.Width * 0.72; Height = m.Height * 0.72;
        }
        public double Width { get; }
        public double Height { get; }
        private static Font F(bool bold, bool big) => big ? Big : bold ? Bold : Font;
        public double Measure(string s, bool bold, bool big) => _g.MeasureString(s, F(bold, big)).Width;
        public void Text(string s, bool bold, bool big, double x, double y, double w, double h, bool right)
        {
            using (var f = new StringFormat { Alignment = right ? StringAlignment.Far : StringAlignment.Near, LineAlignment = StringAlignment.Center, Trimming = StringTrimming.EllipsisCharacter, FormatFlags = StringFormatFlags.NoWrap })
                _g.DrawString(s, F(bold, big), Brushes.Black, new RectangleF(_x + (float)x, _y + (float)y, (float)w, (float)h), f);
        }
        public void Line(double x1, double y1, double x2, double y2) => _g.DrawLine(Pens.Gray, _x + (float)x1, _y + (float)y1, _x + (float)x2, _y + (float)y2);
        public void Shade(double x, double y, double w, double h) => _g.FillRectangle(Brushes.LightGray, _x + (float)x, _y + (float)y, (float)w, (float)h);
    }

    /// <summary>Gives PDFsharp the machine's TrueType fonts (DejaVu Sans on Linux, Arial on Windows).</summary>
    internal sealed class FontFiles : IFontResolver
    {
        private static readonly object Gate = new object();
        internal static void Install() { lock (Gate) if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new FontFiles(); }

        public FontResolverInfo ResolveTypeface(string familyName, bool bold, bool italic) => new FontResolverInfo(bold ? "bold" : "regular");

        public byte[] GetFont(string faceName)
        {
            bool bold = faceName == "bold";
            string[] candidates =
            {
                bold ? "/usr/share/fonts/truetype/dejavu/DejaVuSans-Bold.ttf" : "/usr/share/fonts/truetype/dejavu/DejaVuSans.ttf",
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Fonts), bold ? "arialbd.ttf" : "arial.ttf"),
            };
            string file = candidates.FirstOrDefault(File.Exists)
                ?? (Directory.Exists("/usr/share/fonts") ? Directory.EnumerateFiles("/usr/share/fonts", "*.ttf", SearchOption.AllDirectories).FirstOrDefault() : null);
            return File.ReadAllBytes(file ?? throw new FileNotFoundException("no TrueType font for the PDF"));
        }
    }
}

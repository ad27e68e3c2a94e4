// Stand-in for Microsoft.Office.Interop.Excel (Excel automation) as 003 clsExcel and clsExcelCom use it: an
// Application with workbooks of worksheets whose cells keep values and formats; SaveAs writes .xls or .xlsx
// through NPOI, Workbooks.Open reads one, and Visible = True shows the workbook by saving it to a temporary
// .xlsx file and opening that with the desktop's spreadsheet program.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;

namespace Microsoft.Office.Interop.Excel
{
    public enum XlHAlign { xlHAlignGeneral = 1, xlHAlignCenter = -4108, xlHAlignLeft = -4131, xlHAlignRight = -4152 }
    public enum XlUnderlineStyle { xlUnderlineStyleNone = -4142, xlUnderlineStyleSingle = 2, xlUnderlineStyleDouble = -4119 }
    public enum XlLineStyle { xlContinuous = 1, xlLineStyleNone = -4142 }
    public enum XlBorderWeight { xlHairline = 1, xlThin = 2, xlMedium = -4138, xlThick = 4 }
    public enum XlBordersIndex { xlEdgeLeft = 7, xlEdgeTop = 8, xlEdgeBottom = 9, xlEdgeRight = 10 }
    public enum XlColorIndex { xlColorIndexAutomatic = -4105, xlColorIndexNone = -4142 }

    [ComVisible(true), ProgId("Excel.Application")]
    public class Application
    {
        private bool _visible;
        public Application() { Workbooks = new Workbooks(this); }
        public Workbooks Workbooks { get; }
        public Workbook ActiveWorkbook => Workbooks.Active;
        public Sheets Sheets => ActiveWorkbook?.Sheets ?? throw new InvalidOperationException("no workbook is open");
        public Sheets Worksheets => Sheets;
        /// <summary>
        /// This is always the first sheet, whereas Excel's ActiveSheet is the sheet in front, which
        /// after Sheets.Add is the new one.
        /// </summary>
        public object ActiveSheet => Sheets[1];

        /// <summary>Showing the application shows its active workbook, from a temporary copy.</summary>
        public bool Visible
        {
            get => _visible;
            set
            {
                _visible = value;
                // False only records the flag and leaves an opened copy open, where Excel hides
                // its window; each true writes a new temporary copy.
                if (!value || ActiveWorkbook == null) return;
                string path = Path.Combine(Path.GetTempPath(), "Book" + DateTime.Now.ToString("yyyyMMddHHmmss") + ".xlsx");
                ActiveWorkbook.SaveAs(path);
                try { Process.Start(new ProcessStartInfo(path) { UseShellExecute = true }); }
                catch (Exception ex) when (ex is System.ComponentModel.Win32Exception || ex is InvalidOperationException || ex is FileNotFoundException) { Trace.WriteLine("Excel stand-in: saved " + path + " (" + ex.Message + ")"); }
            }
        }
        public bool DisplayAlerts { get; set; } = true;
        public void Quit() => Workbooks.Close();
    }

    public class Workbooks
    {
        private readonly Application _app;
        private readonly List<Workbook> _list = new List<Workbook>();
        internal Workbooks(Application app) { _app = app; }
        internal Workbook Active => _list.LastOrDefault();
        public int Count => _list.Count;
        public Workbook this[object index] => _list[Convert.ToInt32(index) - 1];
        public Workbook Add(object template = null) { var w = new Workbook(); _list.Add(w); return w; }

        /// <summary>
        /// ReadOnly, Password and the other options are ignored, and only values are read. Formulas
        /// come in as cached results, and formatting and column widths are dropped, unlike Excel.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null)
        {
            var w = new Workbook();
            using (var f = new FileStream(Filename, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            using (var book = WorkbookFactory.Create(f))
                for (int s = 0; s < book.NumberOfSheets; s++) w.Sheets.Load(book.GetSheetAt(s));
            _list.Add(w);
            return w;
        }

        public void Close() => _list.Clear();
    }

    public class Workbook
    {
        public Workbook() { Sheets = new Sheets(); Sheets.Add(); }
        public Sheets Sheets { get; }
        public Sheets Worksheets => Sheets;
        public bool EnableAutoRecover { get; set; } = true;
        public bool Saved { get; set; }

        public void SaveAs(object Filename, object FileFormat = null, object Password = null)
        {
            string path = Convert.ToString(Filename);
            // The format comes from the extension alone, and FileFormat and Password are ignored.
            // Excel writes the format FileFormat names and protects the file with Password.
            IWorkbook book = path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
            var styles = new Dictionary<string, ICellStyle>();
            foreach (var ws in Sheets.List) ws.WriteTo(book.CreateSheet(ws.Name), styles);
            using (var f = File.Create(path)) book.Write(f);
            Saved = true;
        }

        /// <summary>
        /// Excel saves a never-saved workbook under its default name instead of throwing.
        /// </summary>
        public void Save() => throw new InvalidOperationException("the workbook has no file yet; use SaveAs");
        /// <summary>
        /// SaveChanges is ignored and the workbook stays in Workbooks, whereas Excel removes a
        /// closed workbook from the collection.
        /// </summary>
        public void Close(object SaveChanges = null, object Filename = null) { if (Filename != null) SaveAs(Filename); }
    }

    public class Sheets
    {
        internal readonly List<Worksheet> List = new List<Worksheet>();
        public int Count => List.Count;
        public Worksheet this[object index] => index is string name ? List.First(s => s.Name == name) : List[Convert.ToInt32(index) - 1];
        /// <summary>
        /// The new sheet goes at the end, whereas Excel by default inserts it before the active
        /// sheet and makes it active.
        /// </summary>
        public Worksheet Add() { var s = new Worksheet { Name = "Sheet" + (List.Count + 1) }; List.Add(s); return s; }

        internal void Load(ISheet sheet)
        {
            var ws = List.Count == 1 && !List[0].AllCells.Any() && List[0].Name == "Sheet1" ? List[0] : Add();
            ws.Name = sheet.SheetName;
            foreach (IRow r in sheet)
                foreach (var c in r.Cells)
                {
                    var t = c.CellType == CellType.Formula ? c.CachedFormulaResultType : c.CellType;
                    object v = t == CellType.String ? c.StringCellValue : t == CellType.Boolean ? c.BooleanCellValue
                        : t == CellType.Numeric ? (DateUtil.IsCellDateFormatted(c) ? (object)c.DateCellValue : c.NumericCellValue) : null;
                    if (v != null) ws.CellAt(r.RowNum + 1, c.ColumnIndex + 1).Value = v;
                }
        }
    }

    /// <summary>A cell's value and format.</summary>
    internal sealed class CellData
    {
        internal object Value;
        internal bool Bold, Underline, BorderTop, BorderBottom, BorderLeft, BorderRight, MediumBorder;
        internal string FontName, NumberFormat = "";
        internal double FontSize;
        internal int HAlign = (int)XlHAlign.xlHAlignGeneral, Indent, ColorIndex = (int)XlColorIndex.xlColorIndexNone;

        internal string Key => string.Join("|", Bold, Underline, BorderTop, BorderBottom, BorderLeft, BorderRight, MediumBorder, FontName, NumberFormat, FontSize, HAlign, Indent, ColorIndex);
    }

    public class Worksheet
    {
        private readonly Dictionary<long, CellData> _cells = new Dictionary<long, CellData>();
        internal readonly Dictionary<int, double> Widths = new Dictionary<int, double>();

        public string Name { get; set; }
        public bool EnableCalculation { get; set; } = true;
        public bool EnableFormatConditionsCalculation { get; set; } = true;
        public bool EnableAutoFilter { get; set; }
        public bool EnableOutlining { get; set; }

        /// <summary>All cells of the sheet; Cells(row, column) is one of them (1-based).</summary>
        public Range Cells => new CellRange(this, 1, 1, 1048576, 16384);
        public Range Range(object Cell1, object Cell2 = null)
        {
            // Only ranges are accepted here; an address string such as "A1", which Excel takes,
            // fails the cast.
            var a = (CellRange)Cell1;
            var b = (CellRange)(Cell2 ?? Cell1);
            return new CellRange(this, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn));
        }

        internal CellData CellAt(int row, int column)
        {
            long key = (long)row << 16 | (uint)column;
            if (!_cells.TryGetValue(key, out var c)) _cells[key] = c = new CellData();
            return c;
        }
        internal CellData Peek(int row, int column) => _cells.TryGetValue((long)row << 16 | (uint)column, out var c) ? c : null;
        internal IEnumerable<KeyValuePair<long, CellData>> AllCells => _cells;

        public void SaveAs(object Filename, object FileFormat = null)
        {
            var book = new Workbook();
            book.Sheets.List.Clear();
            book.Sheets.List.Add(this);
            book.SaveAs(Filename, FileFormat);
        }

        internal void WriteTo(ISheet sheet, Dictionary<string, ICellStyle> styles)
        {
            var book = sheet.Workbook;
            foreach (var kv in _cells.OrderBy(k => k.Key))
            {
                int r = (int)(kv.Key >> 16) - 1, col = (int)(kv.Key & 0xFFFF) - 1;
                var d = kv.Value;
                var cell = (sheet.GetRow(r) ?? sheet.CreateRow(r)).CreateCell(col);
                var v = d.Value;
                if (v == null || v is DBNull) { }
                else if (d.NumberFormat == "@" || v is string) cell.SetCellValue(Convert.ToString(v, CultureInfo.CurrentCulture));
                else if (v is DateTime t) cell.SetCellValue(t);
                else if (v is bool b) cell.SetCellValue(b);
                else if (v is IConvertible) cell.SetCellValue(Convert.ToDouble(v, CultureInfo.InvariantCulture));
                else cell.SetCellValue(Convert.ToString(v));
                string fmt = d.NumberFormat.Length == 0 && v is DateTime ? "dd/MM/yyyy" : d.NumberFormat;
                string key = d.Key + "|" + fmt;
                if (!styles.TryGetValue(key, out var style)) styles[key] = style = MakeStyle(book, d, fmt);
                cell.CellStyle = style;
            }
            foreach (var w in Widths) sheet.SetColumnWidth(w.Key - 1, (int)Math.Min(255 * 256, w.Value * 256));
        }

        private static ICellStyle MakeStyle(IWorkbook book, CellData d, string fmt)
        {
            var s = book.CreateCellStyle();
            var font = book.CreateFont();
            font.IsBold = d.Bold;
            if (d.Underline) font.Underline = FontUnderlineType.Single;
            if (!string.IsNullOrEmpty(d.FontName)) font.FontName = d.FontName;
            if (d.FontSize > 0) font.FontHeightInPoints = d.FontSize;
            s.SetFont(font);
            if (fmt.Length > 0) s.DataFormat = book.CreateDataFormat().GetFormat(fmt);
            s.Alignment = d.HAlign == (int)XlHAlign.xlHAlignLeft ? HorizontalAlignment.Left : d.HAlign == (int)XlHAlign.xlHAlignRight ? HorizontalAlignment.Right
                : d.HAlign == (int)XlHAlign.xlHAlignCenter ? HorizontalAlignment.Center : HorizontalAlignment.General;
            if (d.Indent > 0) s.Indention = (short)Math.Min(d.Indent, 15);
            var line = d.MediumBorder ? BorderStyle.Medium : BorderStyle.Thin;
            if (d.BorderTop) s.BorderTop = line;
            if (d.BorderBottom) s.BorderBottom = line;
            if (d.BorderLeft) s.BorderLeft = line;
            if (d.BorderRight) s.BorderRight = line;
            if (d.ColorIndex > 0 && d.ColorIndex <= 56)
            {
                s.FillPattern = FillPattern.SolidForeground;
                s.FillForegroundColor = (short)(d.ColorIndex + 7);    // Excel's colour index n is palette entry n + 7
            }
            return s;
        }
    }

    /// <summary>A block of cells (an interface, as in Excel's interop).</summary>
    public interface Range
    {
        Range this[object RowIndex, object ColumnIndex = null] { get; }
        Range Cells { get; }
        Range Range(object Cell1, object Cell2 = null);
        object Value { get; set; }
        object Value2 { get; set; }
        object Text { get; }
        object NumberFormat { get; set; }
        object NumberFormatLocal { get; set; }
        object HorizontalAlignment { get; set; }
        object IndentLevel { get; set; }
        object AddIndent { get; set; }
        object ColumnWidth { get; set; }
        Font Font { get; }
        Interior Interior { get; }
        Borders Borders { get; }
        object BorderAround(object LineStyle = null, XlBorderWeight Weight = XlBorderWeight.xlThin, XlColorIndex ColorIndex = XlColorIndex.xlColorIndexAutomatic, object Color = null);
    }

    /// <summary>Cells from (Row, Column) to (LastRow, LastColumn), 1-based. Setting a value or format sets it on every cell.</summary>
    internal sealed class CellRange : Range
    {
        private readonly Worksheet _ws;
        internal readonly int Row, Column, LastRow, LastColumn;

        internal CellRange(Worksheet ws, int row, int column, int lastRow, int lastColumn) { _ws = ws; Row = row; Column = column; LastRow = lastRow; LastColumn = lastColumn; }

        /// <summary>The cell at (row, column) counted from this range's top left cell.</summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                int r = Row + Convert.ToInt32(RowIndex) - 1, c = Column + (ColumnIndex == null ? 0 : Convert.ToInt32(ColumnIndex) - 1);
                return new CellRange(_ws, r, c, r, c);
            }
        }
        public Range Cells => this;
        public Range Range(object Cell1, object Cell2 = null) => _ws.Range(Cell1, Cell2);
        internal Worksheet Worksheet => _ws;

        private IEnumerable<CellData> Each()
        {
            for (int r = Row; r <= LastRow; r++)
                for (int c = Column; c <= LastColumn; c++) yield return _ws.CellAt(r, c);
        }
        internal void Set(Action<CellData> change) { foreach (var d in Each()) change(d); }
        internal CellData First => _ws.Peek(Row, Column) ?? new CellData();

        /// <summary>
        /// Reading a multi-cell range gives only its top left value, and writing puts the same
        /// object in every cell. Excel reads and writes a two-dimensional array instead.
        /// </summary>
        public object Value { get => First.Value; set => Set(d => d.Value = value); }
        /// <summary>
        /// Same as Value here, whereas Excel's Value2 gives dates and currency as plain numbers.
        /// </summary>
        public object Value2 { get => Value; set => Value = value; }
        /// <summary>
        /// Ignores NumberFormat, unlike Excel, whose Text is the value as displayed.
        /// </summary>
        public object Text => Convert.ToString(First.Value);
        public object NumberFormat { get => First.NumberFormat; set => Set(d => d.NumberFormat = Convert.ToString(value)); }
        public object NumberFormatLocal { get => NumberFormat; set => NumberFormat = value; }
        public object HorizontalAlignment { get => First.HAlign; set => Set(d => d.HAlign = Convert.ToInt32(value)); }
        public object IndentLevel { get => First.Indent; set => Set(d => d.Indent = Convert.ToInt32(value)); }
        public object AddIndent { get; set; }
        public object ColumnWidth
        {
            get => _ws.Widths.TryGetValue(Column, out var w) ? w : 8.43;
            set { for (int c = Column; c <= LastColumn; c++) _ws.Widths[c] = Convert.ToDouble(value); }
        }
        public Font Font => new Font(this);
        public Interior Interior => new Interior(this);
        public Borders Borders => new Borders(this);

        public object BorderAround(object LineStyle = null, XlBorderWeight Weight = XlBorderWeight.xlThin, XlColorIndex ColorIndex = XlColorIndex.xlColorIndexAutomatic, object Color = null)
        {
            // LineStyle, ColorIndex and Color are ignored, so the border is always a continuous
            // line, thin or medium.
            bool medium = Weight == XlBorderWeight.xlMedium || Weight == XlBorderWeight.xlThick;
            for (int c = Column; c <= LastColumn; c++)
            {
                var top = _ws.CellAt(Row, c); top.BorderTop = true; top.MediumBorder |= medium;
                var bottom = _ws.CellAt(LastRow, c); bottom.BorderBottom = true; bottom.MediumBorder |= medium;
            }
            for (int r = Row; r <= LastRow; r++)
            {
                var left = _ws.CellAt(r, Column); left.BorderLeft = true; left.MediumBorder |= medium;
                var right = _ws.CellAt(r, LastColumn); right.BorderRight = true; right.MediumBorder |= medium;
            }
            return true;
        }
    }

    public class Font
    {
        private readonly CellRange _r;
        internal Font(CellRange r) { _r = r; }
        public object Bold { get => _r.First.Bold; set => _r.Set(d => d.Bold = Convert.ToBoolean(value)); }
        public object Name { get => _r.First.FontName; set => _r.Set(d => d.FontName = Convert.ToString(value)); }
        public object Size { get => _r.First.FontSize; set => _r.Set(d => d.FontSize = Convert.ToDouble(value)); }
        public object Underline
        {
            get => _r.First.Underline ? XlUnderlineStyle.xlUnderlineStyleSingle : XlUnderlineStyle.xlUnderlineStyleNone;
            set => _r.Set(d => d.Underline = Convert.ToInt32(value) != (int)XlUnderlineStyle.xlUnderlineStyleNone);
        }
    }

    public class Interior
    {
        private readonly CellRange _r;
        internal Interior(CellRange r) { _r = r; }
        public object ColorIndex { get => _r.First.ColorIndex; set => _r.Set(d => d.ColorIndex = Convert.ToInt32(value)); }
    }

    public class Borders
    {
        private readonly CellRange _r;
        internal Borders(CellRange r) { _r = r; }
        public Border this[XlBordersIndex index] => new Border(_r, index);
    }

    /// <summary>One edge of a range; setting a line style draws it on the cells along that edge.</summary>
    public class Border
    {
        private readonly CellRange _r;
        private readonly XlBordersIndex _edge;
        internal Border(CellRange r, XlBordersIndex edge) { _r = r; _edge = edge; }

        private void Each(Action<CellData> change)
        {
            var ws = _r.Worksheet;
            if (_edge == XlBordersIndex.xlEdgeTop || _edge == XlBordersIndex.xlEdgeBottom)
                for (int c = _r.Column; c <= _r.LastColumn; c++) change(ws.CellAt(_edge == XlBordersIndex.xlEdgeTop ? _r.Row : _r.LastRow, c));
            else
                for (int r = _r.Row; r <= _r.LastRow; r++) change(ws.CellAt(r, _edge == XlBordersIndex.xlEdgeLeft ? _r.Column : _r.LastColumn));
        }

        public object LineStyle
        {
            // Always continuous, whatever the cells hold, unlike Excel, which reports the edge's
            // style.
            get => XlLineStyle.xlContinuous;
            set
            {
                bool on = Convert.ToInt32(value) != (int)XlLineStyle.xlLineStyleNone;
                Each(d => { switch (_edge) { case XlBordersIndex.xlEdgeTop: d.BorderTop = on; break; case XlBordersIndex.xlEdgeBottom: d.BorderBottom = on; break; case XlBordersIndex.xlEdgeLeft: d.BorderLeft = on; break; default: d.BorderRight = on; break; } });
            }
        }
        public object Weight
        {
            get => XlBorderWeight.xlThin;
            // The medium flag belongs to the whole cell, so a weight set on one edge also thickens
            // that cell's other borders; Excel weights each edge separately. The getter is fixed
            // at thin.
            set { int w = Convert.ToInt32(value); Each(d => d.MediumBorder = w == (int)XlBorderWeight.xlMedium || w == (int)XlBorderWeight.xlThick); }
        }
    }
}

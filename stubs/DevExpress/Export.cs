// Stand-in for the DevExpress grid and report export (DevExpress.Export, DevExpress.XtraPrinting export options):
// CSV and text are written here; XLS and XLSX through NPOI; PDF through PDFsharp (a plain table).
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using DevExpress.XtraGrid.Views.Grid;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;

namespace DevExpress.Export
{
    /// <summary>The look of one exported cell, which a CustomizeCell handler may change.</summary>
    public class XlFormattingObject
    {
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public bool Bold { get; set; }
    }

    public class CustomizeCellEventArgs : EventArgs
    {
        public string ColumnFieldName { get; internal set; }
        public int RowHandle { get; internal set; }
        public object Value { get; set; }
        public XlFormattingObject Formatting { get; internal set; }
        public bool Handled { get; set; }
    }

    public delegate void CustomizeCellEventHandler(CustomizeCellEventArgs e);
}

namespace DevExpress.XtraPrinting
{
    public abstract class XlsExportOptionsBase
    {
        public event Export.CustomizeCellEventHandler CustomizeCell;
        public string SheetName { get; set; } = "Sheet";
        internal bool RaiseCustomizeCell(Export.CustomizeCellEventArgs e) { CustomizeCell?.Invoke(e); return e.Handled; }
    }

    public class XlsExportOptionsEx : XlsExportOptionsBase { }
    public class XlsxExportOptionsEx : XlsExportOptionsBase { }
    public class XlsExportOptions : XlsExportOptionsBase { }
    public class XlsxExportOptions : XlsExportOptionsBase { }
    public class PdfExportOptions { }
}

namespace DevExpress.Printing
{
    /// <summary>Writes the rows and visible columns of a grid view to a file.</summary>
    internal static class GridExport
    {
        internal enum Kind { Csv, Text, Xls, Xlsx, Pdf }

        internal static void Write(GridView view, string path, Kind kind, XtraPrinting.XlsExportOptionsBase options)
        {
            var cols = view.Columns.Where(c => c.Visible)
                .OrderBy(c => c.DgvColumn != null && c.DgvColumn.DataGridView != null ? c.DgvColumn.DisplayIndex : c.VisibleIndex).ToList();
            string[] heads = cols.Select(c => c.Caption).ToArray();
            var rows = Enumerable.Range(0, view.DataRowCount).ToList();
            switch (kind)
            {
                case Kind.Csv:
                case Kind.Text:
                    var sb = new StringBuilder();
                    string sep = kind == Kind.Csv ? "," : "\t";
                    Func<string, string> q = s => kind == Kind.Csv && (s.Contains(",") || s.Contains("\"") || s.Contains("\n")) ? "\"" + s.Replace("\"", "\"\"") + "\"" : s;
                    sb.AppendLine(string.Join(sep, heads.Select(q)));
                    foreach (int h in rows) sb.AppendLine(string.Join(sep, cols.Select(c => q(c.DisplayFormat.Format(view.GetRowCellValue(h, c))))));
                    File.WriteAllText(path, sb.ToString(), Encoding.UTF8);
                    break;
                case Kind.Xls:
                case Kind.Xlsx:
                    IWorkbook wb = kind == Kind.Xls ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
                    var sheet = wb.CreateSheet(options?.SheetName ?? "Sheet");
                    var cells = new SheetCells(wb);
                    var head = sheet.CreateRow(0);
                    for (int i = 0; i < cols.Count; i++) { var cell = head.CreateCell(i); cell.SetCellValue(heads[i]); cell.CellStyle = cells.Bold; }
                    int r = 1;
                    foreach (int h in rows)
                    {
                        var row = sheet.CreateRow(r++);
                        for (int i = 0; i < cols.Count; i++)
                        {
                            object v = view.GetRowCellValue(h, cols[i]);
                            var cell = row.CreateCell(i);
                            cells.Set(cell, v);
                            if (options == null) continue;
                            var e = new Export.CustomizeCellEventArgs { ColumnFieldName = cols[i].FieldName, RowHandle = h, Value = v, Formatting = new Export.XlFormattingObject() };
                            if (options.RaiseCustomizeCell(e) && !e.Formatting.BackColor.IsEmpty) cell.CellStyle = cells.Filled(cell.CellStyle, e.Formatting.BackColor);
                        }
                    }
                    for (int i = 0; i < cols.Count; i++) sheet.SetColumnWidth(i, Math.Min(255, Math.Max(10, heads[i].Length + 2)) * 256);
                    using (var fs = File.Create(path)) wb.Write(fs);
                    break;
                case Kind.Pdf:
                    var numeric = cols.Select(c => rows.Count > 0 && rows.All(h => IsNumber(view.GetRowCellValue(h, c)))).ToArray();
                    var table = new TableSection("", heads, rows.Select(h => cols.Select(c => c.DisplayFormat.Format(view.GetRowCellValue(h, c))).ToArray()).ToList(), numeric);
                    TablePages.WritePdf(path, new[] { table });
                    break;
            }
        }

        internal static bool IsNumber(object v) => v is byte || v is short || v is int || v is long || v is decimal || v is double || v is float;
    }

    /// <summary>Cell values and the few styles a sheet needs.</summary>
    internal sealed class SheetCells
    {
        private readonly IWorkbook _wb;
        private readonly ICellStyle _date;
        private readonly Dictionary<string, ICellStyle> _fills = new Dictionary<string, ICellStyle>();
        internal readonly ICellStyle Bold;

        internal SheetCells(IWorkbook wb)
        {
            _wb = wb;
            Bold = wb.CreateCellStyle();
            var f = wb.CreateFont(); f.IsBold = true; Bold.SetFont(f);
            _date = wb.CreateCellStyle();
            _date.DataFormat = wb.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm:ss");
        }

        internal void Set(ICell cell, object v)
        {
            if (v == null || v is DBNull) return;
            if (GridExport.IsNumber(v)) cell.SetCellValue(Convert.ToDouble(v, CultureInfo.InvariantCulture));
            else if (v is bool b) cell.SetCellValue(b);
            else if (v is DateTime d) { cell.SetCellValue(d); cell.CellStyle = _date; }
            else cell.SetCellValue(Convert.ToString(v, CultureInfo.CurrentCulture));
        }

        internal ICellStyle Filled(ICellStyle basis, Color c)
        {
            string key = basis.Index + ":" + c.ToArgb();
            if (_fills.TryGetValue(key, out var s)) return s;
            s = _wb.CreateCellStyle();
            s.CloneStyleFrom(basis);
            s.FillPattern = FillPattern.SolidForeground;
            if (s is XSSFCellStyle xs) xs.SetFillForegroundColor(new XSSFColor(new[] { c.R, c.G, c.B }));
            else s.FillForegroundColor = ((HSSFWorkbook)_wb).GetCustomPalette().FindSimilarColor(c.R, c.G, c.B).Indexed;
            _fills[key] = s;
            return s;
        }
    }
}

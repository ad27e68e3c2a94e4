// Stand-in for DevExpress.Spreadsheet / DevExpress.XtraSpreadsheet as 003 dlgImportMenu uses them (load an
// .xls/.xlsx workbook, read cell values, add a sheet copied from another workbook, save), over NPOI.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using NpoiBook = NPOI.SS.UserModel.IWorkbook;

namespace DevExpress.Spreadsheet
{
    public interface IWorkbook : IDisposable
    {
        WorksheetCollection Worksheets { get; }
        bool LoadDocument(string fileName);
        void SaveDocument(string fileName);
    }

    internal sealed class Workbook : IWorkbook
    {
        internal NpoiBook Book = new XSSFWorkbook();
        public WorksheetCollection Worksheets => new WorksheetCollection(this);

        public bool LoadDocument(string fileName)
        {
            using (var f = new FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                Book = WorkbookFactory.Create(f);
            return true;
        }

        public void SaveDocument(string fileName)
        {
            // The file format follows the book, not the name's extension: a new or .xlsx book
            // saves as .xlsx and a loaded .xls book as .xls. DevExpress instead picks the format
            // from the extension.
            using (var f = File.Create(fileName)) Book.Write(f, true);
        }

        public void Dispose() => Book?.Close();
    }

    public class WorksheetCollection
    {
        private readonly Workbook _wb;
        internal WorksheetCollection(Workbook wb) { _wb = wb; }
        public int Count => _wb.Book.NumberOfSheets;
        public Worksheet this[int index] => new Worksheet(_wb.Book.GetSheetAt(index));
        public Worksheet this[string name] => _wb.Book.GetSheet(name) is ISheet s ? new Worksheet(s) : throw new ArgumentException("no worksheet " + name);
        public Worksheet Add(string name) => new Worksheet(_wb.Book.CreateSheet(name));
    }

    public class Worksheet
    {
        internal readonly ISheet Sheet;
        internal Worksheet(ISheet sheet) { Sheet = sheet; }
        public string Name => Sheet.SheetName;
        public CellCollection Cells => new CellCollection(Sheet);

        /// <summary>Copies the other sheet's cell values (and column widths) into this one.</summary>
        public void CopyFrom(Worksheet source)
        {
            var dates = Sheet.Workbook.CreateCellStyle();
            dates.DataFormat = Sheet.Workbook.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm:ss");
            foreach (IRow r in source.Sheet)
            {
                var row = Sheet.GetRow(r.RowNum) ?? Sheet.CreateRow(r.RowNum);
                foreach (var c in r.Cells)
                {
                    var cell = row.CreateCell(c.ColumnIndex);
                    var v = new Cell(c).Value;
                    // Formulas arrive as their cached results and dates get one fixed format.
                    // Fonts, fills, borders and merges are not copied, unlike DevExpress, whose
                    // CopyFrom also copies formulas and formatting.
                    if (v.IsDateTime) { cell.SetCellValue(v.DateTimeValue); cell.CellStyle = dates; }
                    else if (v.IsNumeric) cell.SetCellValue(v.NumericValue);
                    else if (v.IsBoolean) cell.SetCellValue(v.BooleanValue);
                    else if (v.IsText) cell.SetCellValue(v.TextValue);
                }
                for (int i = 0; i < r.LastCellNum; i++) Sheet.SetColumnWidth(i, source.Sheet.GetColumnWidth(i));
            }
        }
    }

    public class CellCollection
    {
        private readonly ISheet _sheet;
        internal CellCollection(ISheet sheet) { _sheet = sheet; }
        public Cell this[int row, int column]
        {
            get
            {
                var r = _sheet.GetRow(row) ?? _sheet.CreateRow(row);
                return new Cell(r.GetCell(column) ?? r.CreateCell(column));
            }
        }
    }

    public class Cell
    {
        private readonly ICell _cell;
        internal Cell(ICell cell) { _cell = cell; }
        public CellValue Value
        {
            get
            {
                var type = _cell.CellType == CellType.Formula ? _cell.CachedFormulaResultType : _cell.CellType;
                switch (type)
                {
                    case CellType.String: return new CellValue(_cell.StringCellValue);
                    case CellType.Boolean: return new CellValue(_cell.BooleanCellValue);
                    case CellType.Numeric:
                        return DateUtil.IsCellDateFormatted(_cell) ? new CellValue(_cell.DateCellValue ?? DateTime.MinValue) : new CellValue(_cell.NumericCellValue);
                    default: return new CellValue(null);
                }
            }
        }
    }

    public class CellValue
    {
        private readonly object _v;
        internal CellValue(object v) { _v = v; }
        public bool IsEmpty => _v == null;
        public bool IsText => _v is string;
        public bool IsNumeric => _v is double;
        public bool IsBoolean => _v is bool;
        public bool IsDateTime => _v is DateTime;
        public string TextValue => _v as string;
        public double NumericValue => _v is double d ? d : 0;
        public bool BooleanValue => _v is bool b && b;
        public DateTime DateTimeValue => _v is DateTime d ? d : DateTime.MinValue;
        public override string ToString() => Convert.ToString(_v);
    }
}

namespace DevExpress.XtraSpreadsheet
{
    public class SpreadsheetControl : Control
    {
        public Spreadsheet.IWorkbook Document { get; } = new Spreadsheet.Workbook();
        protected override void Dispose(bool disposing) { if (disposing) Document.Dispose(); base.Dispose(disposing); }
    }
}

// Stand-in for DevExpress.XtraReports (XtraReport, ReportPrintTool, the end-user designer) and
// DevExpress.XtraPrinting.PrintDocumentEventArgs. A report here is a renderer of its DataSource: the preview
// shows each table of it in a grid, Print and ExportToPdf put the tables on pages. The stored layout text is
// kept as it is: FromStream reads it, SaveLayout writes it, the designer shows it for editing.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;
using DevExpress.Printing;

namespace DevExpress.XtraPrinting
{
    public class PrintDocumentEventArgs : EventArgs
    {
        public PrintDocumentEventArgs(PrintDocument document) { PrintDocument = document; }
        public PrintDocument PrintDocument { get; }
    }
}

namespace DevExpress.XtraReports.UI
{
    public class XtraReport : Component
    {
        internal const string EmptyLayout = "<?xml version=\"1.0\" encoding=\"utf-8\"?>\r\n<Report Name=\"Report\" DisplayName=\"\" />";

        /// <summary>The stored layout text, as read and as the designer left it.</summary>
        internal string Layout = EmptyLayout;

        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public string DataSourceSchema { get; set; } = "";
        /// <summary>
        /// This stub only stores the value and nothing here reads it, whereas DevExpress uses it to
        /// warn when the report margins fall outside the printer's printable area.
        /// </summary>
        public bool ShowPrintMarginsWarning { get; set; } = true;
        public string Name { get; set; } = "";
        public string DisplayName { get; set; } = "";

        /// <summary>
        /// loadState is ignored in this stub, and the layout stays plain text with only the root
        /// Name and DisplayName attributes read from it, whereas DevExpress rebuilds the whole
        /// report definition from the stream.
        /// </summary>
        public static XtraReport FromStream(Stream stream, bool loadState)
        {
            if (stream.CanSeek) stream.Position = 0;
            var text = new StreamReader(stream, Encoding.UTF8, true, 4096, true).ReadToEnd();
            var r = new XtraReport { Layout = text.Length == 0 ? EmptyLayout : text };
            try
            {
                var root = XDocument.Parse(r.Layout).Root;
                r.Name = (string)root?.Attribute("Name") ?? "";
                r.DisplayName = (string)root?.Attribute("DisplayName") ?? "";
            }
            catch (System.Xml.XmlException) { }
            return r;
        }

        public void SaveLayout(Stream stream)
        {
            var bytes = new UTF8Encoding(false).GetBytes(Layout);
            stream.Write(bytes, 0, bytes.Length);
            stream.Flush();
        }

        public void SaveLayout(string fileName) { using (var f = File.Create(fileName)) SaveLayout(f); }
        public void LoadLayout(Stream stream) => Layout = FromStream(stream, true).Layout;

        internal string Title =>
            DisplayName.Length > 0 ? DisplayName : Name.Length > 0 && Name != "Report" ? Name : (DataSource as DataSet)?.DataSetName ?? "Report";

        /// <summary>The data as tables: every table of a DataSet (or the DataMember one), a DataTable, or a list.</summary>
        internal List<DataTable> Tables()
        {
            switch (DataSource)
            {
                case DataSet ds when DataMember.Length > 0 && ds.Tables.Contains(DataMember): return new List<DataTable> { ds.Tables[DataMember] };
                case DataSet ds: return ds.Tables.Cast<DataTable>().ToList();
                case DataTable t: return new List<DataTable> { t };
                case DataView v: return new List<DataTable> { v.ToTable() };
                default: return new List<DataTable>();
            }
        }

        internal List<TableSection> Sections()
        {
            var tables = Tables();
            return tables.Select((t, i) => TableSection.From(t, i == 0 ? Title + (tables.Count > 1 ? " - " + t.TableName : "") : t.TableName)).ToList();
        }

        public void ShowPreview() => new ReportPreviewForm(this).Show();
        public DialogResult ShowPreviewDialog() => new ReportPreviewForm(this).ShowDialog();
        public void Print() => TablePages.Print(Sections(), "", Title);
        public void Print(string printerName) => TablePages.Print(Sections(), printerName, Title);
        public void ExportToPdf(string path) => TablePages.WritePdf(path, Sections());
        /// <summary>
        /// The options argument is ignored in this stub, so the PDF comes out the same for any
        /// options, unlike DevExpress, which applies them to the export.
        /// </summary>
        public void ExportToPdf(string path, XtraPrinting.PdfExportOptions options) => ExportToPdf(path);
    }

    public static class XtraReportPreviewExtensions
    {
        public static void ShowPreview(XtraReport report) => report.ShowPreview();
        public static DialogResult ShowPreviewDialog(XtraReport report) => report.ShowPreviewDialog();
    }

    public class ReportPrintTool : IDisposable
    {
        private readonly XtraReport _report;
        public ReportPrintTool(XtraReport report) { _report = report; }
        public ReportPrintTool(XtraReport report, bool createDocument) : this(report) { }
        public void Print() => _report.Print();
        public void Print(string printerName) => _report.Print(printerName);
        public void ShowPreview() => _report.ShowPreview();
        public DialogResult ShowPreviewDialog() => _report.ShowPreviewDialog();
        /// <summary>
        /// Dispose does nothing in this stub, while the DevExpress print tool releases the preview
        /// and document it created.
        /// </summary>
        public void Dispose() { }
    }

    /// <summary>The preview: a tab with a grid per table, and Print / Export buttons.</summary>
    internal sealed class ReportPreviewForm : Form
    {
        private readonly XtraReport _report;

        internal ReportPreviewForm(XtraReport report)
        {
            _report = report;
            Text = report.Title;
            Size = new Size(900, 600);
            StartPosition = FormStartPosition.CenterScreen;
            var tabs = new TabControl { Dock = DockStyle.Fill };
            foreach (var t in report.Tables())
            {
                var grid = new DataGridView { Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false, DataSource = t, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells };
                var page = new TabPage(t.TableName);
                page.Controls.Add(grid);
                tabs.TabPages.Add(page);
            }
            var bar = new ToolStrip();
            bar.Items.Add("Print...", null, (s, e) => PrintWithDialog());
            bar.Items.Add("Export to PDF...", null, (s, e) => ExportPdf());
            bar.Items.Add("Close", null, (s, e) => Close());
            Controls.Add(tabs);
            Controls.Add(bar);
        }

        private void PrintWithDialog()
        {
            using (var doc = new PrintDocument { DocumentName = _report.Title })
            using (var dlg = new PrintDialog { Document = doc, UseEXDialog = true })
                if (dlg.ShowDialog(this) == DialogResult.OK) TablePages.Print(doc, _report.Sections());
        }

        private void ExportPdf()
        {
            using (var dlg = new SaveFileDialog { Filter = "PDF|*.pdf", FileName = _report.Title + ".pdf" })
                if (dlg.ShowDialog(this) == DialogResult.OK) _report.ExportToPdf(dlg.FileName);
        }
    }
}

namespace DevExpress.XtraReports.UserDesigner
{
    public enum ReportCommand { None = 0, SaveFile = 5, SaveFileAs = 6, Closing = 14 }
    public enum CommandVisibility { None, Verb, Toolbar, All }
    public enum ReportState { None, Opening, Opened, Changed, Saved, Closing }

    public interface ICommandHandler
    {
        void HandleCommand(ReportCommand command, object[] args);
        bool CanHandleCommand(ReportCommand command, ref bool useNextHandler);
    }

    public class DesignerLoadedEventArgs : EventArgs { }
    public delegate void DesignerLoadedEventHandler(object sender, DesignerLoadedEventArgs e);

    /// <summary>The report being edited: its layout text in a text box.</summary>
    public class XRDesignPanel : Panel
    {
        /// <summary>
        /// The layout is edited here as raw text in a monospaced text box, unlike DevExpress, whose
        /// design panel is a visual design surface with bands and controls.
        /// </summary>
        internal readonly TextBox Editor = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, WordWrap = false, Dock = DockStyle.Fill, Font = new Font(FontFamily.GenericMonospace, 9) };
        internal readonly Dictionary<ReportCommand, CommandVisibility> Visibility = new Dictionary<ReportCommand, CommandVisibility>();
        private UI.XtraReport _report;

        public XRDesignPanel()
        {
            Dock = DockStyle.Fill;
            Controls.Add(Editor);
            Editor.TextChanged += (s, e) => { if (_report != null) { _report.Layout = Editor.Text; ReportState = ReportState.Changed; } };
        }

        public UI.XtraReport Report
        {
            get => _report;
            internal set { _report = null; Editor.Text = value?.Layout ?? ""; _report = value; ReportState = ReportState.Opened; }
        }
        public ReportState ReportState { get; set; }
        public void SetCommandVisibility(ReportCommand command, CommandVisibility visibility) => Visibility[command] = visibility;
        public void CloseReport() { Report = null; ReportState = ReportState.None; }
    }

    public class XRDesignMdiController
    {
        private readonly List<ICommandHandler> _handlers = new List<ICommandHandler>();
        internal XRDesignForm Form;
        public event DesignerLoadedEventHandler DesignPanelLoaded;
        public XRDesignPanel ActiveDesignPanel { get; internal set; }

        public void OpenReport(UI.XtraReport report)
        {
            ActiveDesignPanel = Form.ActiveDesignPanel;
            ActiveDesignPanel.Report = report;
            DesignPanelLoaded?.Invoke(ActiveDesignPanel, new DesignerLoadedEventArgs());
        }

        public void AddCommandHandler(ICommandHandler handler) => _handlers.Insert(0, handler);
        public void RemoveCommandHandler(ICommandHandler handler) => _handlers.Remove(handler);

        /// <summary>Runs a command through the handlers, the last added first, until one keeps it.</summary>
        internal void Execute(ReportCommand command, object[] args)
        {
            foreach (var h in _handlers.ToList())
            {
                bool useNext = true;
                if (h.CanHandleCommand(command, ref useNext)) h.HandleCommand(command, args);
                if (!useNext) return;
            }
        }
    }

    /// <summary>The designer window: the layout text, Save and Save As.</summary>
    public class XRDesignForm : Form
    {
        public XRDesignForm()
        {
            Text = "Report Designer";
            Size = new Size(900, 650);
            StartPosition = FormStartPosition.CenterScreen;
            ActiveDesignPanel = new XRDesignPanel();
            DesignMdiController = new XRDesignMdiController { Form = this };
            var bar = new ToolStrip();
            var save = new ToolStripButton("Save", null, (s, e) => Run(ReportCommand.SaveFile, new object[0]));
            var saveAs = new ToolStripButton("Save As...", null, (s, e) => Run(ReportCommand.SaveFileAs, new object[0]));
            bar.Items.AddRange(new ToolStripItem[] { save, saveAs });
            Shown += (s, e) =>
            {
                save.Visible = Shows(ReportCommand.SaveFile);
                saveAs.Visible = Shows(ReportCommand.SaveFileAs);
            };
            Controls.Add(ActiveDesignPanel);
            Controls.Add(bar);
        }

        public XRDesignMdiController DesignMdiController { get; }
        public XRDesignPanel ActiveDesignPanel { get; }

        private bool Shows(ReportCommand c) => !ActiveDesignPanel.Visibility.TryGetValue(c, out var v) || v != CommandVisibility.None;
        private void Run(ReportCommand c, object[] args) => DesignMdiController.Execute(c, args);

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            if (ActiveDesignPanel.Report != null) Run(ReportCommand.Closing, new object[] { e });
            base.OnFormClosing(e);
        }
    }
}

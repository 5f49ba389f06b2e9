// Stand-in for DevExpress DevExpress.XtraPrinting.Preview, written from the callers (DorraLor.Reports,
// PriviNixReports). The preview is a plain form: a DocumentViewer shows the printed band instances of
// a report's document as a table (one row per printed band, a column per printed control). The preview
// bar items and ribbon pages keep their settings; their commands are names only.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraReports.UI;

namespace DevExpress.XtraPrinting.Preview
{
    public enum PrintPreviewRibbonPageGroupKind { Document, Print, PageSetup, Navigation, Zoom, Background, Export }

    public partial class PrintPreviewBarItem : BarButtonItem
    {
        public PrintingSystemCommand Command { get; set; }
        public object ContextSpecifier { get; set; }
    }

    public partial class PrintPreviewStaticItem : BarStaticItem
    {
        public string Type { get; set; } = "";
    }

    public partial class ProgressBarEditItem : BarEditItem
    {
        public object ContextSpecifier { get; set; }
    }

    public partial class ZoomTrackBarEditItem : BarEditItem
    {
        public object ContextSpecifier { get; set; }
        // The zoom range in percent (minimum, maximum).
        public int[] Range { get; set; } = { 10, 500 };
    }

    public partial class PrintPreviewRibbonPage : XtraBars.Ribbon.RibbonPage
    {
        public object ContextSpecifier { get; set; }
    }

    public partial class PrintPreviewRibbonPageGroup : XtraBars.Ribbon.RibbonPageGroup
    {
        public PrintPreviewRibbonPageGroupKind Kind { get; set; }
        public object ContextSpecifier { get; set; }
    }

    // Shows the printed rows of a report (its PrintedBands; the document is created when missing).
    public partial class DocumentViewer : UserControl
    {
        readonly DataGridView grid = new DataGridView
        {
            Dock = DockStyle.Fill, ReadOnly = true, AllowUserToAddRows = false, AllowUserToDeleteRows = false,
            RowHeadersVisible = false, AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        };
        readonly Label message = new Label { Dock = DockStyle.Top, AutoSize = false, Height = 0, ForeColor = Color.DarkRed };
        object documentSource;

        public DocumentViewer()
        {
            Controls.Add(grid);
            Controls.Add(message);
        }

        // A report (XtraReport) whose document is shown.
        public object DocumentSource
        {
            get => documentSource;
            set { documentSource = value; ShowDocument(); }
        }

        // The grid that shows the printed rows.
        [Browsable(false)]
        public DataGridView Grid => grid;

        internal void ShowMessage(string text)
        {
            message.Text = text ?? "";
            message.Height = string.IsNullOrEmpty(text) ? 0 : 40;
        }

        void ShowDocument()
        {
            grid.Columns.Clear();
            grid.Rows.Clear();
            ShowMessage("");
            if (!(documentSource is XtraReport report)) return;
            try
            {
                if (report.PrintedBands == null) report.CreateDocument();
            }
            catch (Exception ex) { ShowMessage(ex.Message); return; }
            var columns = new List<string>();
            foreach (var b in report.PrintedBands)
                foreach (var kv in b.Values)
                    if (!columns.Contains(kv.Key)) columns.Add(kv.Key);
            grid.Columns.Add("Band", "Band");
            foreach (var c in columns) grid.Columns.Add(c, c);
            foreach (var b in report.PrintedBands)
            {
                var values = new object[columns.Count + 1];
                values[0] = b.BandName;
                foreach (var kv in b.Values) values[columns.IndexOf(kv.Key) + 1] = kv.Value;
                grid.Rows.Add(values);
            }
        }
    }

    internal interface IDocumentViewerHost { DocumentViewer Viewer { get; } }

    // The preview form of ReportPrintTool.
    public partial class PrintPreviewFormEx : XtraEditors.XtraForm, IDocumentViewerHost
    {
        public PrintPreviewFormEx()
        {
            Text = "Vorschau";
            Size = new Size(900, 600);
            StartPosition = FormStartPosition.CenterParent;
            Viewer = new DocumentViewer { Dock = DockStyle.Fill };
            Controls.Add(Viewer);
        }
        public DocumentViewer Viewer { get; }
        public object DocumentSource { get => Viewer.DocumentSource; set => Viewer.DocumentSource = value; }
    }

    public partial class PrintPreviewRibbonFormEx : PrintPreviewFormEx { }
}

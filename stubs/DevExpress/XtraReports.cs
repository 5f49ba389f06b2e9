// Stand-in for DevExpress DevExpress.XtraReports (UI, Configuration, Localization, Native, Design),
// written from the callers (galdaTix, DorraLor.Reports, PriviNixReports).
// A report is a plain tree of controls: the report's Controls are its bands, a band's Controls its
// controls (a table's are its rows, a row's its cells); each control keeps its bounds, texts, colours,
// borders, bindings and BeforePrint event; a report keeps its data source and component storage.
// There is no rendering engine:
// - CreateDocument walks the bands over the data rows of the data source (and data member): the detail
//   band once per row; for every printed control it applies the data and expression bindings and fires
//   BeforePrint; the printed texts are kept for the preview.
// - SaveLayoutToXml/LoadLayoutFromXml write and read an XML of the bands and controls with their
//   properties and bindings (SaveLayout/LoadLayout, the .repx files, use the same XML).
// - ExportToCsv writes the data rows of the data source as CSV.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Xml.Linq;
using DevExpress.XtraPrinting;
using DevExpress.XtraReports.Native;
using DevExpress.XtraReports.Native.Presenters;

namespace DevExpress.XtraReports
{
    /// <summary>
    /// Imitates XtraReports as a bare control tree whose layout, print and export calls all go
    /// through the internal helpers ReportData, ReportPrinter and ReportLayoutXml. Printing shares
    /// state with the controls only through each report's CurrentRow. ReportPrinter sets it for
    /// every data row and restores it afterwards, so bindings, expressions and
    /// GetCurrentColumnValue read the row being printed.
    /// </summary>
    public enum ScriptLanguage { CSharp, VisualBasic }
}

namespace DevExpress.XtraReports.UI
{
    public enum ReportUnit { HundredthsOfAnInch, TenthsOfAMillimeter }

    public enum BandKind { Detail }

    public enum DataBindingMode { Bindings, Expressions }

    public enum PromptBoolean { True, Default }

    // Whether a control's own setting wins over a report style (all on by default).
    public partial class StylePriority
    {
        public bool UseBackColor { get; set; } = true;
        public bool UseBorderColor { get; set; } = true;
        public bool UseBorderDashStyle { get; set; } = true;
    }

    // Binds a control property to a data member (a column or property path of the data rows).
    public partial class XRBinding
    {
        public XRBinding(string propertyName, object dataSource, string dataMember)
        {
            PropertyName = propertyName; DataSource = dataSource; DataMember = dataMember;
        }
        public XRBinding(string propertyName, object dataSource, string dataMember, string formatString) : this(propertyName, dataSource, dataMember)
        {
            FormatString = formatString;
        }
        public string PropertyName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
        public string FormatString { get; set; } = "";
    }

    public partial class XRBindingCollection : Collection<XRBinding>
    {
        // The binding of a control property, or null.
        public XRBinding this[string propertyName]
        {
            get
            {
                foreach (var b in this)
                    if (string.Equals(b.PropertyName, propertyName, StringComparison.Ordinal)) return b;
                return null;
            }
        }
    }

    // Sets a control property from an expression (evaluated on the current data row) when the
    // named event ("BeforePrint") is printed.
    public partial class ExpressionBinding
    {
        public ExpressionBinding(string eventName, string propertyName, string expression)
        {
            EventName = eventName; PropertyName = propertyName; Expression = expression;
        }
        public string EventName { get; set; }
        public string PropertyName { get; set; }
        public string Expression { get; set; }
    }

    public partial class ExpressionBindingCollection : Collection<ExpressionBinding>
    {
        public ExpressionBinding this[string eventName, string propertyName]
            => this.FirstOrDefault(b => string.Equals(b.EventName, eventName, StringComparison.Ordinal)
                                      && string.Equals(b.PropertyName, propertyName, StringComparison.Ordinal));
    }

    // A named style of report controls.
    public partial class XRControlStyle : BrickStyle
    {
        public string Name { get; set; } = "";
    }

    // Child controls; adding a control makes this collection's owner its parent.
    public partial class XRControlCollection : Collection<XRControl>
    {
        readonly XRControl owner;
        public XRControlCollection(XRControl owner) { this.owner = owner; }
        protected override void InsertItem(int index, XRControl item)
        {
            base.InsertItem(index, item);
            if (item != null) item.Parent = owner;
        }
        protected override void SetItem(int index, XRControl item)
        {
            base.SetItem(index, item);
            if (item != null) item.Parent = owner;
        }
        protected override void RemoveItem(int index)
        {
            var item = this[index];
            base.RemoveItem(index);
            if (item != null && item.Parent == owner) item.Parent = null;
        }
        protected override void ClearItems()
        {
            foreach (var item in this) if (item != null && item.Parent == owner) item.Parent = null;
            base.ClearItems();
        }
    }

    // A typed view of the child controls of one kind (a report's bands, a table's rows, a row's cells).
    public partial class XRTypedControlCollection<T> : IEnumerable<T> where T : XRControl
    {
        readonly XRControl owner;
        internal XRTypedControlCollection(XRControl owner) { this.owner = owner; }
        List<T> Items => owner.Controls.OfType<T>().ToList();
        public int Count => Items.Count;
        public T this[int index] => Items[index];
        public void Add(T item) => owner.Controls.Add(item);
        public void Insert(int index, T item)
        {
            var items = Items;
            owner.Controls.Insert(index < items.Count ? owner.Controls.IndexOf(items[index]) : owner.Controls.Count, item);
        }
        public bool Remove(T item) => owner.Controls.Remove(item);
        public bool Contains(T item) => owner.Controls.Contains(item);
        public int IndexOf(T item) => Items.IndexOf(item);
        public void Clear() { foreach (var i in Items) owner.Controls.Remove(i); }
        public IEnumerator<T> GetEnumerator() => Items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public partial class XRControl : Component, IBrickOwner
    {
        public XRControl()
        {
            Controls = new XRControlCollection(this);
            DataBindings = new XRBindingCollection();
            ExpressionBindings = new ExpressionBindingCollection();
        }

        public string Name { get; set; } = "";
        public virtual string Text { get; set; } = "";
        public Font Font { get; set; }
        public Color ForeColor { get; set; } = Color.Black;
        public Color BackColor { get; set; } = Color.Transparent;
        public Color BorderColor { get; set; } = Color.Black;
        public float BorderWidth { get; set; } = 1f;
        public BorderSide Borders { get; set; } = BorderSide.None;
        public BorderDashStyle BorderDashStyle { get; set; } = BorderDashStyle.Solid;
        public PaddingInfo Padding { get; set; }
        public TextAlignment TextAlignment { get; set; } = TextAlignment.TopLeft;
        public bool CanGrow { get; set; } = true;
        public bool CanShrink { get; set; }
        public bool Visible { get; set; } = true;
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StylePriority StylePriority { get; } = new StylePriority();
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public object Tag { get; set; }

        // Bounds are in report units (pixels at Dpi).
        public RectangleF BoundsF { get; set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public PointF LocationF { get => BoundsF.Location; set => BoundsF = new RectangleF(value, BoundsF.Size); }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public SizeF SizeF { get => BoundsF.Size; set => BoundsF = new RectangleF(BoundsF.Location, value); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public float TopF { get => BoundsF.Y; set => LocationF = new PointF(BoundsF.X, value); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float WidthF { get => BoundsF.Width; set => SizeF = new SizeF(value, BoundsF.Height); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual float HeightF { get => BoundsF.Height; set => SizeF = new SizeF(BoundsF.Width, value); }
        // Whole report units.
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Width { get => (int)Math.Round(WidthF); set => WidthF = value; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int Height { get => (int)Math.Round(HeightF); set => HeightF = value; }

        // Units per inch of the bounds: set on the control, else its report's.
        float? dpi;
        public virtual float Dpi
        {
            get
            {
                if (dpi.HasValue) return dpi.Value;
                var r = Report;
                if (r != null && !ReferenceEquals(r, this)) return r.Dpi;
                return 100f;
            }
            set { dpi = value; }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRControlCollection Controls { get; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRControl Parent { get; internal set; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRBindingCollection DataBindings { get; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ExpressionBindingCollection ExpressionBindings { get; }

        // The property the control shows its data in.
        [Browsable(false)]
        public virtual string DisplayPropertyName => "Text";

        // The nearest report above this control (the control itself when it is one).
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XtraReportBase Report
        {
            get
            {
                for (XRControl c = this; c != null; c = c.Parent)
                    if (c is XtraReportBase rb) return rb;
                return null;
            }
        }

        // The outermost report: the top of the control tree, or for a subreport's report the root
        // report of the subreport control that prints it.
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XtraReport RootReport
        {
            get
            {
                XRControl top = this;
                while (top.Parent != null) top = top.Parent;
                if (top is XtraReport r)
                    return r.OwnerSubreport != null && !ReferenceEquals(r.OwnerSubreport.RootReport, null) ? r.OwnerSubreport.RootReport : r;
                return null;
            }
        }
        public XtraReport GetRootReport() => RootReport;

        // Paints the control on a design surface (the stand-in designer paints none).
        protected virtual void OnDraw(DrawEventArgs e) { }
        // Called after the layout has set the control's properties.
        protected virtual void DeserializeProperties(Serialization.XRSerializer serializer) { }
        internal void RaiseDeserializeProperties() => DeserializeProperties(new Serialization.XRSerializer());

        public event PrintEventHandler BeforePrint;
        protected virtual void OnBeforePrint(PrintEventArgs e) => BeforePrint?.Invoke(this, e);
        internal void RaiseBeforePrint(PrintEventArgs e) => OnBeforePrint(e);

        // Sets the properties of the expression bindings of the named event from the current data row.
        protected virtual void EvaluateExpressionBindings(string eventName, EventArgs e)
        {
            foreach (var b in ExpressionBindings.Where(x => string.Equals(x.EventName, eventName, StringComparison.Ordinal)).ToList())
            {
                var value = ReportData.Evaluate(b.Expression, Report);
                ReportData.SetProperty(this, b.PropertyName, value, null);
            }
        }
        internal void RaiseEvaluateExpressionBindings(string eventName, EventArgs e) => EvaluateExpressionBindings(eventName, e);

        protected virtual ControlPresenter CreatePresenter() => new ControlPresenter(this);

        protected virtual VisualBrick CreateBrick(VisualBrick[] childrenBricks) => new VisualBrick(this);
        protected virtual void PutStateToBrick(VisualBrick brick, PrintingSystemBase ps) { }

        public override string ToString() => string.IsNullOrEmpty(Name) ? GetType().Name : Name;
    }

    public partial class XRPanel : XRControl { }

    // Arguments of XRControl.OnDraw: the control's bounds and the graphics to paint them on.
    public partial class DrawEventArgs : EventArgs
    {
        public DrawEventArgs(XtraPrinting.IGraphics graphics, RectangleF bounds) { UniGraphics = graphics; Bounds = bounds; }
        public XtraPrinting.IGraphics UniGraphics { get; }
        public RectangleF Bounds { get; }
    }

    public partial class XRLabel : XRControl
    {
        public bool Multiline { get; set; }
        public float Angle { get; set; }
    }

    public partial class XRLine : XRControl
    {
        public LineDirection LineDirection { get; set; }
        public DashStyle LineStyle { get; set; } = DashStyle.Solid;
        public float LineWidth { get; set; } = 1f;
    }

    public partial class XRShape : XRControl
    {
        public Color FillColor { get; set; } = Color.Transparent;
    }

    // A table: its Controls are its rows.
    public partial class XRTable : XRControl
    {
        public XRTable() { Rows = new XRTypedControlCollection<XRTableRow>(this); }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRTypedControlCollection<XRTableRow> Rows { get; }
        /// <summary>
        /// These four methods do nothing in this stub. In DevExpress, BeginInit and SuspendLayout
        /// hold back the table's automatic adjustment of its rows and cells, and EndInit and
        /// PerformLayout apply that adjustment. Here, cell and row bounds change only through the
        /// code that sets them, such as InsertColumnToRight.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }
        public void SuspendLayout() { }
        public void PerformLayout() { }

        // Inserts a new cell right of the given cell's column in every row. With autoExpandTable the
        // table grows by the new cell's width; otherwise the cell gives half its width to the new one.
        public void InsertColumnToRight(XRTableCell baseCell, bool autoExpandTable)
        {
            var row = baseCell?.Row;
            if (row == null) return;
            int index = row.Cells.IndexOf(baseCell);
            float width = baseCell.WidthF / 2f;
            foreach (var r in Rows)
            {
                if (index >= r.Cells.Count) continue;
                var left = r.Cells[index];
                var cell = new XRTableCell { Name = left.Name + "_2" };
                cell.BoundsF = new RectangleF(left.BoundsF.Right - (autoExpandTable ? 0 : width), left.BoundsF.Y, width, left.BoundsF.Height);
                if (!autoExpandTable) left.WidthF -= width;
                r.Cells.Insert(index + 1, cell);
            }
            if (autoExpandTable) WidthF += width;
        }
    }

    // A table row: its Controls are its cells.
    public partial class XRTableRow : XRControl
    {
        public XRTableRow() { Cells = new XRTypedControlCollection<XRTableCell>(this); }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRTypedControlCollection<XRTableCell> Cells { get; }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRTable Table => Parent as XRTable;
        // A row is as wide as its cells together (or its table, when it has no cells yet).
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override float WidthF
        {
            get { var cells = Cells.ToList(); return cells.Count > 0 ? cells.Sum(c => c.WidthF) : (Table?.WidthF ?? base.WidthF); }
            set => base.WidthF = value;
        }
    }

    public partial class XRTableCell : XRLabel
    {
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XRTableRow Row => Parent as XRTableRow;
    }

    // Prints another report (ReportSource, or the layout file ReportSourceUrl) in its place.
    public partial class XRSubreport : XRControl
    {
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public XtraReport ReportSource { get; set; }
        public string ReportSourceUrl { get; set; } = "";

        // Makes sure ReportSource is there before printing: loads ReportSourceUrl when none is set.
        protected virtual void ForceReportSource()
        {
            if (ReportSource == null && !string.IsNullOrEmpty(ReportSourceUrl) && File.Exists(ReportSourceUrl))
            {
                var r = new XtraReport();
                r.LoadLayout(ReportSourceUrl);
                ReportSource = r;
            }
        }
        internal void RaiseForceReportSource() => ForceReportSource();
    }

    public partial class Band : XRControl { }
    public partial class DetailBand : Band { }

    // The bands of a report (a typed view of its Controls).
    public partial class BandCollection : XRTypedControlCollection<Band>
    {
        internal BandCollection(XRControl owner) : base(owner) { }
    }

    public partial class XtraReportBase : Band
    {
        public XtraReportBase() { Bands = new BandCollection(this); }
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Editor(typeof(UserDesigner.ReportDataSourceEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public BandCollection Bands { get; }
        public ReportUnit ReportUnit { get; set; } = ReportUnit.HundredthsOfAnInch;

        // A report's units per inch follow its ReportUnit.
        public override float Dpi
        {
            get
            {
                switch (ReportUnit)
                {
                    case ReportUnit.TenthsOfAMillimeter: return 254f;
                    default: return 100f;
                }
            }
            set { }
        }

        public static Band CreateBand(BandKind kind) => new DetailBand();

        // The data row being printed (null outside printing).
        internal object CurrentRow;
        public object GetCurrentRow() => CurrentRow;
        public object GetCurrentColumnValue(string columnName) => ReportData.GetValue(CurrentRow, columnName, DataMember);

        // Raised before the data rows are read (printing, CSV export).
        public event EventHandler DataSourceDemanded;
        protected virtual void OnDataSourceDemanded(EventArgs e) => DataSourceDemanded?.Invoke(this, e);
        internal void RaiseDataSourceDemanded() => OnDataSourceDemanded(EventArgs.Empty);

        // The data rows of the data source and data member.
        internal IList GetDataRows() => ReportData.GetRows(DataSource, DataMember);
    }

    public partial class SaveComponentsEventArgs : EventArgs
    {
        public SaveComponentsEventArgs(IList components) { Components = components; }
        public IList Components { get; }
    }
    public delegate void SaveComponentsEventHandler(object sender, SaveComponentsEventArgs e);

    // The non-visual components of a report (data sources, markers).
    public partial class ComponentStorageCollection : Collection<IComponent>
    {
        public void RemoveItems(IComponent[] components) { foreach (var c in components) Remove(c); }
    }

    // One printed band instance: the band's name and the texts of its printed controls.
    public partial class PrintedBand
    {
        public string BandName { get; set; }
        public List<KeyValuePair<string, string>> Values { get; } = new List<KeyValuePair<string, string>>();
    }

    public partial class XtraReport : XtraReportBase
    {
        public XtraReport() { }
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ComponentStorageCollection ComponentStorage { get; } = new ComponentStorageCollection();
        public Margins Margins { get; set; } = new Margins(100, 100, 100, 100);
        public int PageWidth { get; set; } = 850;
        public int PageHeight { get; set; } = 1100;
        public PaperKind PaperKind { get; set; } = PaperKind.Letter;
        public float SnapGridSize { get; set; } = 12.5f;
        public bool DrawGrid { get; set; } = true;
        public ScriptLanguage ScriptLanguage { get; set; } = ScriptLanguage.CSharp;

        // The subreport control that prints this report (for RootReport).
        internal XRSubreport OwnerSubreport;

        int updateCount;
        public void BeginUpdate() => updateCount++;
        public void EndUpdate() { if (updateCount > 0) updateCount--; }

        // Raised when the layout is saved (SaveLayout, SaveLayoutToXml).
        public event SaveComponentsEventHandler SaveComponents;
        protected virtual void OnSaveComponents(SaveComponentsEventArgs e) => SaveComponents?.Invoke(this, e);

        // Raised when the report is opened in a designer panel.
        public event UserDesigner.DesignerLoadedEventHandler DesignerLoaded;
        internal void RaiseDesignerLoaded(UserDesigner.DesignerLoadedEventArgs e) => DesignerLoaded?.Invoke(this, e);

        #region Layout (XML)
        public void SaveLayoutToXml(Stream stream)
        {
            // In this stub a handler gets a copy of ComponentStorage, and Save reads
            // ComponentStorage again, so components a handler adds to or removes from e.Components
            // are not written. In DevExpress, the list the handler leaves in e.Components is what
            // gets serialized.
            OnSaveComponents(new SaveComponentsEventArgs(ComponentStorage.ToList()));
            ReportLayoutXml.Save(this, stream);
        }
        public void SaveLayoutToXml(string fileName) { using (var fs = File.Create(fileName)) SaveLayoutToXml(fs); }
        // The .repx layout is the same XML here.
        public void SaveLayout(Stream stream) => SaveLayoutToXml(stream);
        public void SaveLayout(string fileName) => SaveLayoutToXml(fileName);

        // loadState: kept for the callers; the layout is always read as a whole.
        public void LoadLayoutFromXml(Stream stream, bool loadState) => ReportLayoutXml.Load(this, stream);
        public void LoadLayoutFromXml(string fileName) { using (var fs = File.OpenRead(fileName)) LoadLayoutFromXml(fs, false); }
        public void LoadLayout(Stream stream) => LoadLayoutFromXml(stream, false);
        public void LoadLayout(string fileName) => LoadLayoutFromXml(fileName);

        // A report of the type the layout names (XtraReport when it can't be created) with the layout.
        public static XtraReport FromXmlStream(Stream stream, bool loadState) => ReportLayoutXml.Create(stream);
        #endregion

        #region Document (printing without rendering)
        // The band instances of the last CreateDocument, in print order.
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public List<PrintedBand> PrintedBands { get; private set; }

        public void CreateDocument() => PrintedBands = ReportPrinter.Print(this);

        // Writes the data rows of the data source (and data member): a header line with the column
        // names, then one line per row.
        public void ExportToCsv(string path, CsvExportOptions options)
        {
            var dir = Path.GetDirectoryName(Path.GetFullPath(path));
            if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
            using (var fs = File.Create(path)) ExportToCsv(fs, options);
        }
        public void ExportToCsv(Stream stream, CsvExportOptions options)
        {
            options = options ?? new CsvExportOptions();
            RaiseDataSourceDemanded();
            // Reads the data source rather than the printed document, unlike DevExpress, whose CSV
            // export writes the texts of the report's printed controls. Control texts, bindings,
            // expressions and BeforePrint handlers therefore have no effect on the output here.
            var rows = GetDataRows();
            var columns = ReportData.GetColumns(rows, DataSource, DataMember);
            var sep = string.IsNullOrEmpty(options.Separator) ? "," : options.Separator;
            string Field(object v)
            {
                var s = v == null || v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture);
                if (options.QuoteStringsWithSeparators && (s.Contains(sep) || s.Contains("\"") || s.Contains("\n") || s.Contains("\r")))
                    s = "\"" + s.Replace("\"", "\"\"") + "\"";
                return s;
            }
            var w = new StreamWriter(stream, options.Encoding ?? new UTF8Encoding(true));
            w.WriteLine(string.Join(sep, columns.Select(Field)));
            foreach (var row in rows)
                w.WriteLine(string.Join(sep, columns.Select(c => Field(ReportData.GetValue(row, c, null)))));
            w.Flush();
        }
        #endregion
    }

    // Arguments of a calculated field's GetValue: the current row and its column values.
    public partial class GetValueEventArgs : EventArgs
    {
        public GetValueEventArgs(XtraReportBase report, object row) { Report = report; Row = row; }
        public XtraReportBase Report { get; }
        public object Row { get; }
        public object Value { get; set; }
        public object GetColumnValue(string columnName) => ReportData.GetValue(Row, columnName, Report?.DataMember);
    }

    // Shows a report's preview (its printed rows) in a preview form.
    public partial class ReportPrintTool : IDisposable
    {
        XtraPrinting.Preview.PrintPreviewFormEx previewForm;
        XtraPrinting.Preview.PrintPreviewRibbonFormEx previewRibbonForm;

        // createDocument: build the document now (else on first show, when none was built).
        public ReportPrintTool(XtraReport report, bool createDocument)
        {
            Report = report;
            if (createDocument) report.CreateDocument();
        }
        public XtraReport Report { get; }
        public XtraPrinting.Preview.PrintPreviewFormEx PreviewForm => previewForm ?? (previewForm = new XtraPrinting.Preview.PrintPreviewFormEx { DocumentSource = Report });
        public XtraPrinting.Preview.PrintPreviewRibbonFormEx PreviewRibbonForm => previewRibbonForm ?? (previewRibbonForm = new XtraPrinting.Preview.PrintPreviewRibbonFormEx { DocumentSource = Report });
        void Prepare(System.Windows.Forms.Form form)
        {
            if (Report.PrintedBands == null) Report.CreateDocument();
            ((XtraPrinting.Preview.IDocumentViewerHost)form).Viewer.DocumentSource = Report;
        }
        public void ShowPreview() { Prepare(PreviewForm); PreviewForm.Show(); }
        public System.Windows.Forms.DialogResult ShowPreviewDialog(System.Windows.Forms.IWin32Window owner) { Prepare(PreviewForm); return PreviewForm.ShowDialog(owner); }
        public void ShowRibbonPreview() { Prepare(PreviewRibbonForm); PreviewRibbonForm.Show(); }
        public void Dispose() { previewForm?.Dispose(); previewRibbonForm?.Dispose(); }
    }
}

namespace DevExpress.XtraReports.Configuration
{
    // Process-wide report settings.
    public partial class Settings
    {
        public static Settings Default { get; } = new Settings();
        public StorageOptions StorageOptions { get; } = new StorageOptions();
        public UserDesignerOptions UserDesignerOptions { get; } = new UserDesignerOptions();
    }

    // RootDirectory: the folder a leading "~" of a layout file name stands for.
    public partial class StorageOptions
    {
        public string RootDirectory { get; set; } = "";
    }

    public partial class UserDesignerOptions
    {
        public bool ShowUserFriendlyNames { get; set; } = true;
        public UI.DataBindingMode DataBindingMode { get; set; } = UI.DataBindingMode.Expressions;
        public UI.PromptBoolean ConvertBindingsToExpressions { get; set; } = UI.PromptBoolean.Default;
    }
}

namespace DevExpress.XtraReports.Localization
{
    public enum ReportStringId { MenuCmd_NewReportDefault, Msg_NameNotSpecified, Msg_ReportSourceFormPresenter, Msg_ReportSourcePresenter }

    // Texts of the report UI; "{0}" stands for the value the caller formats in.
    public static partial class ReportLocalizer
    {
        /// <summary>
        /// Returns fixed German texts whatever the current culture, and the id name followed by
        /// "{0}" for any other id. DevExpress instead gives the texts of its active localizer for
        /// the current UI culture.
        /// </summary>
        public static string GetString(ReportStringId id)
        {
            switch (id)
            {
                case ReportStringId.MenuCmd_NewReportDefault: return "(neuer Bericht)";
                case ReportStringId.Msg_NameNotSpecified: return "Name '{0}' nicht angegeben. ";
                case ReportStringId.Msg_ReportSourceFormPresenter: return "ReportSource: {0}";
                case ReportStringId.Msg_ReportSourcePresenter: return "ReportSourceUrl: {0}";
                default: return id.ToString() + " {0}";
            }
        }
    }
}

namespace DevExpress.XtraReports.Native.Presenters
{
    // Makes the bricks of a control.
    public partial class ControlPresenter
    {
        protected readonly UI.XRControl control;
        public ControlPresenter(UI.XRControl control) { this.control = control; }
        public virtual VisualBrick CreateBrick(VisualBrick[] childrenBricks) => new VisualBrick(control);
        public virtual void PutStateToBrick(VisualBrick brick, PrintingSystemBase ps) { }
    }
}

namespace DevExpress.XtraReports.Native.Printing
{
    public partial class SubreportBrick : VisualBrick
    {
        public SubreportBrick(UI.XRSubreport subreport) : base(subreport) { }
    }
}

namespace DevExpress.XtraReports.Native
{
    using DevExpress.XtraReports.UI;
    using DevExpress.DataAccess.Sql;
    using DevExpress.DataAccess.ObjectBinding;
    using DevExpress.DataAccess.Native.Sql;

    // Data rows of a data source and the values of their columns.
    internal static class ReportData
    {
        // The rows of a data source below a data member path ("A.B"): a list's items, a table's rows,
        // a single object as one row. An SqlDataSource is filled and its data member names the query.
        public static IList GetRows(object dataSource, string dataMember)
        {
            object current = dataSource;
            var path = (dataMember ?? "").Split(new[] { '.' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            if (current is SqlDataSource sql)
            {
                if (sql.Result.Count == 0) sql.Fill();
                ResultTable table = null;
                if (path.Count > 0) { table = sql.Result[path[0]]; if (table != null) path.RemoveAt(0); }
                if (table == null) table = sql.Result.FirstOrDefault();
                if (table == null) return new List<object>();
                current = table.OfType<ResultRow>().Select(r => { r.Table = table; return (object)new SqlRow(table, r); }).ToList();
            }
            else if (current is ObjectDataSource ods)
            {
                current = ods.GetInstance();
            }
            foreach (var seg in path)
            {
                if (current == null) break;
                if (current is DataSet ds) { current = ds.Tables[seg]; continue; }
                if (current is IEnumerable e && !(current is string) && !(current is DataTable))
                {
                    var next = new List<object>();
                    foreach (var item in e)
                    {
                        var v = GetMember(item, seg, out bool found);
                        if (!found) continue;
                        if (v is IEnumerable inner && !(v is string)) next.AddRange(inner.Cast<object>()); else next.Add(v);
                    }
                    current = next;
                    continue;
                }
                current = GetMember(current, seg, out _);
            }
            return AsRows(current);
        }

        static IList AsRows(object current)
        {
            switch (current)
            {
                case null: return new List<object>();
                case DataSet ds: return ds.Tables.Count > 0 ? AsRows(ds.Tables[0]) : new List<object>();
                case DataTable dt: return dt.Rows.Cast<DataRow>().ToList();
                case IListSource ls: return AsRows(ls.GetList());
                case string s: return new List<object> { s };
                case IEnumerable e: return e.Cast<object>().ToList();
                default: return new List<object> { current };
            }
        }

        static object GetMember(object obj, string name, out bool found)
        {
            found = false;
            switch (obj)
            {
                case null: return null;
                case SqlRow sr: found = sr.TryGet(name, out var sv); return sv;
                case DataRow dr: if (dr.Table.Columns.Contains(name)) { found = true; var v = dr[name]; return v is DBNull ? null : v; } return null;
                case DataRowView rv: if (rv.Row.Table.Columns.Contains(name)) { found = true; var v = rv[name]; return v is DBNull ? null : v; } return null;
                case IDictionary<string, object> d:
                    foreach (var kv in d) if (string.Equals(kv.Key, name, StringComparison.OrdinalIgnoreCase)) { found = true; return kv.Value; }
                    return null;
            }
            var pd = TypeDescriptor.GetProperties(obj).Find(name, true);
            if (pd == null) return null;
            found = true;
            return pd.GetValue(obj);
        }

        // The value of a column (a property path) of a row; a path that starts with the report's data
        // member is tried without it, too.
        public static object GetValue(object row, string path, string reportDataMember)
        {
            if (row == null || string.IsNullOrEmpty(path)) return null;
            if (TryPath(row, path, out var v)) return v;
            if (!string.IsNullOrEmpty(reportDataMember) && path.StartsWith(reportDataMember + ".", StringComparison.OrdinalIgnoreCase)
                && TryPath(row, path.Substring(reportDataMember.Length + 1), out v)) return v;
            return null;
        }

        static bool TryPath(object row, string path, out object value)
        {
            value = row;
            foreach (var seg in path.Split('.'))
            {
                value = GetMember(value, seg, out bool found);
                if (!found) { value = null; return false; }
            }
            return true;
        }

        // The columns of the rows: a table's columns, else the simple-typed properties of the items.
        public static List<string> GetColumns(IList rows, object dataSource, string dataMember)
        {
            var first = rows.Cast<object>().FirstOrDefault(r => r != null);
            switch (first)
            {
                case SqlRow sr: return sr.Table.Columns.Select(c => c.Name).ToList();
                case DataRow dr: return dr.Table.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToList();
                case IDictionary<string, object> d: return d.Keys.ToList();
                case null: return new List<string>();
            }
            return TypeDescriptor.GetProperties(first).Cast<PropertyDescriptor>()
                .Where(p => p.IsBrowsable && IsSimple(p.PropertyType)).Select(p => p.Name).ToList();
        }

        public static bool IsSimple(Type t)
        {
            t = Nullable.GetUnderlyingType(t) ?? t;
            return t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime) || t == typeof(TimeSpan) || t == typeof(Guid);
        }

        // Evaluates an expression ("[Name]", "[Count] * 2", "'Text: ' + [Name]") on the report's current row.
        public static object Evaluate(string expression, XtraReportBase report)
        {
            if (string.IsNullOrWhiteSpace(expression)) return null;
            var row = report?.CurrentRow;
            var criteria = DevExpress.Data.Filtering.CriteriaOperator.Parse(expression);
            return criteria.Eval(path => GetValue(row, path, report?.DataMember));
        }

        // Sets a property by name (text through the format string).
        public static void SetProperty(object target, string propertyName, object value, string formatString)
        {
            var pd = TypeDescriptor.GetProperties(target).Find(propertyName, false);
            if (pd == null || pd.IsReadOnly) return;
            if (pd.PropertyType == typeof(string))
            {
                string s;
                if (value == null) s = "";
                else if (!string.IsNullOrEmpty(formatString)) s = string.Format(CultureInfo.CurrentCulture, formatString, value);
                else s = Convert.ToString(value, CultureInfo.CurrentCulture);
                pd.SetValue(target, s);
            }
            else pd.SetValue(target, ChangeType(value, pd.PropertyType));
        }

        public static object ChangeType(object value, Type type)
        {
            if (value == null || value is DBNull) return type.IsValueType && Nullable.GetUnderlyingType(type) == null ? Activator.CreateInstance(type) : null;
            var t = Nullable.GetUnderlyingType(type) ?? type;
            if (t.IsInstanceOfType(value)) return value;
            if (t.IsEnum) return value is string s ? Enum.Parse(t, s) : Enum.ToObject(t, value);
            var conv = TypeDescriptor.GetConverter(t);
            if (value is string str && conv.CanConvertFrom(typeof(string))) return conv.ConvertFromString(null, CultureInfo.CurrentCulture, str);
            return Convert.ChangeType(value, t, CultureInfo.CurrentCulture);
        }

        // A row of an SQL result with its table's column names.
        internal sealed class SqlRow
        {
            public SqlRow(ResultTable table, ResultRow row) { Table = table; Row = row; }
            public ResultTable Table { get; }
            public ResultRow Row { get; }
            public bool TryGet(string name, out object value)
            {
                int i = Table.Columns.FindIndex(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
                value = i >= 0 && i < Row.Count ? Row[i] : null;
                return i >= 0;
            }
        }
    }

    // Prints a report without rendering: its bands once per data row; every printed control gets its
    // bindings applied and its BeforePrint fired; the texts are collected.
    internal static class ReportPrinter
    {
        public static List<PrintedBand> Print(XtraReport report)
        {
            var output = new List<PrintedBand>();
            PrintReport(report, output, "", 0);
            return output;
        }

        static void PrintReport(XtraReportBase report, List<PrintedBand> output, string prefix, int depth)
        {
            if (depth > 10) return;
            report.RaiseDataSourceDemanded();
            // Without a data source the bands print once (with no row).
            var rows = report.DataSource == null ? new List<object> { null } : report.GetDataRows();
            var bands = report.Bands.ToList();
            object saved = report.CurrentRow;
            try
            {
                foreach (var row in rows)
                {
                    report.CurrentRow = row;
                    foreach (var band in bands) PrintBand(band, output, prefix, depth);
                }
            }
            finally { report.CurrentRow = saved; }
        }

        static void PrintBand(Band band, List<PrintedBand> output, string prefix, int depth)
        {
            if (!band.Visible) return;
            var e = new PrintEventArgs();
            band.RaiseBeforePrint(e);
            if (e.Cancel) return;
            var printed = new PrintedBand { BandName = prefix + (string.IsNullOrEmpty(band.Name) ? band.GetType().Name : band.Name) };
            output.Add(printed);
            foreach (var c in band.Controls.ToList()) PrintControl(c, printed, output, prefix, depth);
        }

        static void PrintControl(XRControl c, PrintedBand printed, List<PrintedBand> output, string prefix, int depth)
        {
            if (!c.Visible) return;
            var report = c.Report;
            foreach (var b in c.DataBindings.ToList())
                ReportData.SetProperty(c, b.PropertyName, ReportData.GetValue(report?.CurrentRow, b.DataMember, report?.DataMember), b.FormatString);
            c.RaiseEvaluateExpressionBindings("BeforePrint", EventArgs.Empty);
            var e = new PrintEventArgs();
            c.RaiseBeforePrint(e);
            if (e.Cancel) return;
            if (c is XRSubreport sr)
            {
                sr.RaiseForceReportSource();
                if (sr.ReportSource != null)
                {
                    sr.ReportSource.OwnerSubreport = sr;
                    PrintReport(sr.ReportSource, output, prefix + (string.IsNullOrEmpty(sr.Name) ? "Subreport" : sr.Name) + ".", depth + 1);
                }
                return;
            }
            if (!(c is XRTable) && !(c is XRTableRow) && !(c is XRPanel) && !string.IsNullOrEmpty(c.Text))
                printed.Values.Add(new KeyValuePair<string, string>(string.IsNullOrEmpty(c.Name) ? c.GetType().Name : c.Name, c.Text));
            foreach (var child in c.Controls.ToList()) PrintControl(child, printed, output, prefix, depth);
        }
    }

    // The layout as XML:
    // <XtraReportsLayoutSerializer Version="1">
    //   <Report ControlType="type, assembly" Name=".." DataSource="#0" (properties as attributes)>
    //     <ComponentStorage><Item Ref="0" ControlType=".." (properties)/></ComponentStorage>
    //     <Bands><Item ControlType=".." Name=".." BoundsF="x;y;w;h" ..>
    //        <Controls><Item ControlType=".." ..>
    //           <DataBindings><Item PropertyName="Text" DataMember=".." FormatString=".."/></DataBindings>
    //           <ExpressionBindings><Item EventName="BeforePrint" PropertyName="Text" Expression=".."/></ExpressionBindings>
    //        </Item></Controls></Item></Bands>
    //   </Report>
    // </XtraReportsLayoutSerializer>
    // Properties are the writable ones that are not hidden from serialization and whose value (as an
    // invariant string) differs from a new instance's; Content properties become child elements
    // <Content Property="..">, collections of queries/parameters <Collection Property="..">.
    internal static class ReportLayoutXml
    {
        const string RootName = "XtraReportsLayoutSerializer";
        const string TypePrefix = "{Type}";
        static readonly HashSet<string> Reserved = new HashSet<string> { "ControlType", "Ref", "Property" };
        static readonly HashSet<string> Skip = new HashSet<string>
        {
            "Parent", "Report", "RootReport", "Site", "Container", "Controls", "Bands", "Rows", "Cells", "Table", "Row",
            "DataBindings", "ExpressionBindings", "ComponentStorage", "LocationF", "SizeF", "TopF", "WidthF", "HeightF",
            "ReportSource", "Tag", "PrintedBands", "Result", "Connection"
        };
        static readonly HashSet<string> CollectionProperties = new HashSet<string> { "Queries", "Parameters" };

        public static string TypeName(Type t) => t.FullName + ", " + t.Assembly.GetName().Name;

        public static Type ResolveType(string name)
        {
            var t = Type.GetType(name, false);
            if (t != null) return t;
            var full = name.Split(',')[0].Trim();
            foreach (var a in AppDomain.CurrentDomain.GetAssemblies())
            {
                t = a.GetType(full, false);
                if (t != null) return t;
            }
            return null;
        }

        #region Save
        sealed class SaveContext
        {
            public readonly List<object> Refs = new List<object>();
            public readonly Dictionary<Type, object> Defaults = new Dictionary<Type, object>();
            public int RefOf(object o) { int i = Refs.IndexOf(o); if (i < 0) { Refs.Add(o); i = Refs.Count - 1; } return i; }
            public object DefaultOf(Type t)
            {
                if (!Defaults.TryGetValue(t, out var d))
                {
                    try { d = t.GetConstructor(Type.EmptyTypes) != null ? Activator.CreateInstance(t) : null; } catch { d = null; }
                    Defaults[t] = d;
                }
                return d;
            }
        }

        public static void Save(XtraReport report, Stream stream)
        {
            var ctx = new SaveContext();
            var storage = report.ComponentStorage.Cast<object>().ToList();
            if (IsStorable(report.DataSource) && !storage.Contains(report.DataSource)) storage.Add(report.DataSource);
            foreach (var c in storage) ctx.RefOf(c);
            var root = WriteControl(report, "Report", ctx);
            var storageElement = new XElement("ComponentStorage");
            foreach (var c in storage)
            {
                var item = new XElement("Item", new XAttribute("Ref", ctx.RefOf(c)), new XAttribute("ControlType", TypeName(c.GetType())));
                WriteProperties(c, item, ctx, 0);
                storageElement.Add(item);
            }
            root.AddFirst(storageElement);
            var doc = new XDocument(new XDeclaration("1.0", "utf-8", null), new XElement(RootName, new XAttribute("Version", "1"), root));
            var settings = new System.Xml.XmlWriterSettings { Indent = true, Encoding = new UTF8Encoding(true), CloseOutput = false };
            using (var w = System.Xml.XmlWriter.Create(stream, settings)) doc.Save(w);
        }

        static bool IsStorable(object o) => o is IComponent && o.GetType().GetConstructor(Type.EmptyTypes) != null;

        static XElement WriteControl(XRControl c, string elementName, SaveContext ctx)
        {
            var e = new XElement(elementName, new XAttribute("ControlType", TypeName(c.GetType())));
            if (!string.IsNullOrEmpty(c.Name)) e.Add(new XAttribute("Name", c.Name));
            WriteProperties(c, e, ctx, 0);
            if (c is XtraReportBase rb && rb.DataSource != null && ctx.Refs.Contains(rb.DataSource))
                e.Add(new XAttribute("DataSource", "#" + ctx.RefOf(rb.DataSource)));
            if (c.DataBindings.Count > 0)
                e.Add(new XElement("DataBindings", c.DataBindings.Select(b =>
                {
                    var x = new XElement("Item", new XAttribute("PropertyName", b.PropertyName ?? ""), new XAttribute("DataMember", b.DataMember ?? ""));
                    if (!string.IsNullOrEmpty(b.FormatString)) x.Add(new XAttribute("FormatString", b.FormatString));
                    if (b.DataSource != null && ctx.Refs.Contains(b.DataSource)) x.Add(new XAttribute("DataSource", "#" + ctx.RefOf(b.DataSource)));
                    return x;
                })));
            if (c.ExpressionBindings.Count > 0)
                e.Add(new XElement("ExpressionBindings", c.ExpressionBindings.Select(b => new XElement("Item",
                    new XAttribute("EventName", b.EventName ?? ""), new XAttribute("PropertyName", b.PropertyName ?? ""), new XAttribute("Expression", b.Expression ?? "")))));
            if (c.Controls.Count > 0)
                e.Add(new XElement(c is XtraReportBase ? "Bands" : "Controls", c.Controls.Select(child => WriteControl(child, "Item", ctx))));
            return e;
        }

        static void WriteProperties(object o, XElement e, SaveContext ctx, int depth)
        {
            var def = ctx.DefaultOf(o.GetType());
            foreach (PropertyDescriptor pd in TypeDescriptor.GetProperties(o))
            {
                if (Skip.Contains(pd.Name) || Reserved.Contains(pd.Name) || pd.Name == "Name" && e.Attribute("Name") != null) continue;
                if (pd.SerializationVisibility == DesignerSerializationVisibility.Hidden) continue;
                if (o is XtraReportBase && pd.Name == "DataSource") continue;
                object value;
                try { value = pd.GetValue(o); } catch { continue; }
                if (value == null) continue;
                if (pd.IsReadOnly)
                {
                    if (depth < 3 && value is IList list && CollectionProperties.Contains(pd.Name))
                    {
                        var col = new XElement("Collection", new XAttribute("Property", pd.Name));
                        foreach (var item in list)
                        {
                            if (item == null) continue;
                            var x = new XElement("Item", new XAttribute("ControlType", TypeName(item.GetType())));
                            WriteProperties(item, x, ctx, depth + 1);
                            col.Add(x);
                        }
                        e.Add(col);
                    }
                    else if (depth < 3 && pd.SerializationVisibility == DesignerSerializationVisibility.Content && !(value is IEnumerable))
                    {
                        var x = new XElement("Content", new XAttribute("Property", pd.Name));
                        WriteProperties(value, x, ctx, depth + 1);
                        if (x.HasAttributes && x.Attributes().Count() > 1 || x.HasElements) e.Add(x);
                    }
                    continue;
                }
                var text = ToText(pd, value);
                if (text == null) continue;
                if (def != null)
                {
                    object dv = null;
                    try { dv = pd.GetValue(def); } catch { }
                    if (dv != null && ToText(pd, dv) == text) continue;
                    if (dv == null && text == "") continue;
                }
                e.Add(new XAttribute(pd.Name, text));
            }
        }

        static string ToText(PropertyDescriptor pd, object value)
        {
            switch (value)
            {
                case Type t: return TypePrefix + TypeName(t);
                case string s: return s;
                case RectangleF r: return Join(r.X, r.Y, r.Width, r.Height);
                case PointF p: return Join(p.X, p.Y);
                case SizeF sz: return Join(sz.Width, sz.Height);
                case Margins m: return string.Join(";", new[] { m.Left, m.Right, m.Top, m.Bottom }.Select(i => i.ToString(CultureInfo.InvariantCulture)));
                case float f: return f.ToString("R", CultureInfo.InvariantCulture);
                case double d: return d.ToString("R", CultureInfo.InvariantCulture);
            }
            if (pd.PropertyType == typeof(object)) return ReportData.IsSimple(value.GetType()) ? Convert.ToString(value, CultureInfo.InvariantCulture) : null;
            var conv = pd.Converter;
            if (conv == null || !conv.CanConvertTo(typeof(string)) || !conv.CanConvertFrom(typeof(string))) return null;
            if (conv.GetType() == typeof(TypeConverter)) return null;
            try { return conv.ConvertToInvariantString(value); } catch { return null; }
        }

        static string Join(params float[] v) => string.Join(";", v.Select(x => x.ToString("R", CultureInfo.InvariantCulture)));
        static float[] Split(string s) => s.Split(';').Select(x => float.Parse(x, CultureInfo.InvariantCulture)).ToArray();
        #endregion

        #region Load
        static XElement ReadRoot(Stream stream)
        {
            var doc = XDocument.Load(stream);
            var root = doc.Root;
            if (root == null || root.Name.LocalName != RootName || root.Element("Report") == null)
                throw new InvalidDataException("Kein Berichtslayout: das XML hat kein <" + RootName + "><Report>.");
            return root.Element("Report");
        }

        public static XtraReport Create(Stream stream)
        {
            var e = ReadRoot(stream);
            var t = ResolveType((string)e.Attribute("ControlType") ?? "");
            XtraReport report = null;
            if (t != null && typeof(XtraReport).IsAssignableFrom(t) && t.GetConstructor(Type.EmptyTypes) != null)
                report = (XtraReport)Activator.CreateInstance(t);
            report = report ?? new XtraReport();
            Read(report, e);
            return report;
        }

        public static void Load(XtraReport report, Stream stream) => Read(report, ReadRoot(stream));

        static void Read(XtraReport report, XElement e)
        {
            report.Controls.Clear();
            report.ComponentStorage.Clear();
            report.DataBindings.Clear();
            report.ExpressionBindings.Clear();
            report.DataSource = null;
            ResetProperties(report);
            var refs = new Dictionary<string, object>();
            var storage = e.Element("ComponentStorage");
            if (storage != null)
                foreach (var item in storage.Elements("Item"))
                {
                    var comp = CreateObject(item);
                    if (comp == null) continue;
                    ReadProperties(comp, item, refs);
                    refs["#" + (string)item.Attribute("Ref")] = comp;
                    if (comp is IComponent ic) report.ComponentStorage.Add(ic);
                }
            ReadControl(report, e, refs);
        }

        // Gives the report the values of a new instance for every property the layout would write, so
        // that a loaded layout does not keep values it left out (they were the defaults).
        static void ResetProperties(object o)
        {
            var def = new SaveContext().DefaultOf(o.GetType());
            if (def == null) return;
            foreach (PropertyDescriptor pd in TypeDescriptor.GetProperties(o))
            {
                if (pd.IsReadOnly || Skip.Contains(pd.Name) || Reserved.Contains(pd.Name) || pd.Name == "DataSource") continue;
                if (pd.SerializationVisibility == DesignerSerializationVisibility.Hidden) continue;
                try
                {
                    var dv = pd.GetValue(def);
                    if (dv == null) { if (!pd.PropertyType.IsValueType) pd.SetValue(o, null); continue; }
                    var text = ToText(pd, dv);
                    if (text != null) pd.SetValue(o, FromText(pd, text));
                }
                catch { }
            }
        }

        static object CreateObject(XElement e)
        {
            var typeName = (string)e.Attribute("ControlType") ?? "";
            var t = ResolveType(typeName);
            if (t == null) throw new InvalidDataException("Typ '" + typeName + "' des Berichtslayouts nicht gefunden.");
            return Activator.CreateInstance(t);
        }

        static void ReadControl(XRControl c, XElement e, Dictionary<string, object> refs)
        {
            ReadProperties(c, e, refs);
            c.RaiseDeserializeProperties();
            if (c is XtraReportBase rb && e.Attribute("DataSource") is XAttribute ds && refs.TryGetValue(ds.Value, out var src)) rb.DataSource = src;
            var db = e.Element("DataBindings");
            if (db != null)
                foreach (var x in db.Elements("Item"))
                {
                    object bsrc = null;
                    if (x.Attribute("DataSource") is XAttribute a) refs.TryGetValue(a.Value, out bsrc);
                    c.DataBindings.Add(new XRBinding((string)x.Attribute("PropertyName"), bsrc, (string)x.Attribute("DataMember"), (string)x.Attribute("FormatString") ?? ""));
                }
            var eb = e.Element("ExpressionBindings");
            if (eb != null)
                foreach (var x in eb.Elements("Item"))
                    c.ExpressionBindings.Add(new ExpressionBinding((string)x.Attribute("EventName"), (string)x.Attribute("PropertyName"), (string)x.Attribute("Expression")));
            foreach (var list in e.Elements().Where(x => x.Name == "Bands" || x.Name == "Controls"))
                foreach (var x in list.Elements("Item"))
                {
                    var child = CreateObject(x) as XRControl;
                    if (child == null) continue;
                    c.Controls.Add(child);
                    ReadControl(child, x, refs);
                }
        }

        static void ReadProperties(object o, XElement e, Dictionary<string, object> refs)
        {
            var props = TypeDescriptor.GetProperties(o);
            foreach (var a in e.Attributes())
            {
                var name = a.Name.LocalName;
                if (Reserved.Contains(name) || o is XtraReportBase && name == "DataSource") continue;
                var pd = props.Find(name, false);
                if (pd == null || pd.IsReadOnly) continue;
                pd.SetValue(o, FromText(pd, a.Value));
            }
            foreach (var x in e.Elements("Content"))
            {
                var pd = props.Find((string)x.Attribute("Property") ?? "", false);
                var inner = pd?.GetValue(o);
                if (inner != null) ReadProperties(inner, x, refs);
            }
            foreach (var x in e.Elements("Collection"))
            {
                var pd = props.Find((string)x.Attribute("Property") ?? "", false);
                if (!(pd?.GetValue(o) is IList list)) continue;
                list.Clear();
                foreach (var item in x.Elements("Item"))
                {
                    var obj = CreateObject(item);
                    ReadProperties(obj, item, refs);
                    var add = list.GetType().GetMethods(BindingFlags.Public | BindingFlags.Instance)
                        .Where(m => m.Name == "Add" && m.GetParameters().Length == 1 && m.GetParameters()[0].ParameterType.IsInstanceOfType(obj))
                        .OrderByDescending(m => Depth(m.DeclaringType)).FirstOrDefault();
                    if (add != null) add.Invoke(list, new[] { obj }); else list.Add(obj);
                }
            }
        }

        static int Depth(Type t) { int d = 0; for (; t != null; t = t.BaseType) d++; return d; }

        static object FromText(PropertyDescriptor pd, string text)
        {
            var t = pd.PropertyType;
            if (text.StartsWith(TypePrefix) && (t == typeof(object) || t == typeof(Type))) return ResolveType(text.Substring(TypePrefix.Length));
            if (t == typeof(string) || t == typeof(object)) return text;
            if (t == typeof(RectangleF)) { var v = Split(text); return new RectangleF(v[0], v[1], v[2], v[3]); }
            if (t == typeof(PointF)) { var v = Split(text); return new PointF(v[0], v[1]); }
            if (t == typeof(SizeF)) { var v = Split(text); return new SizeF(v[0], v[1]); }
            if (t == typeof(Margins)) { var v = text.Split(';').Select(x => int.Parse(x, CultureInfo.InvariantCulture)).ToArray(); return new Margins(v[0], v[1], v[2], v[3]); }
            if (t == typeof(float)) return float.Parse(text, CultureInfo.InvariantCulture);
            if (t == typeof(double)) return double.Parse(text, CultureInfo.InvariantCulture);
            return pd.Converter.ConvertFromInvariantString(text);
        }
        #endregion
    }
}

namespace DevExpress.XtraReports.Native
{
    using DevExpress.XtraReports.UserDesigner;

    public static partial class MenuItemDescriptionCollectionExtensions
    {
        // The index of the item that runs the command, or -1.
        public static int IndexOf(MenuItemDescriptionCollection items, ReportCommand command)
        {
            for (int i = 0; i < items.Count; i++) if (items[i].Command == command) return i;
            return -1;
        }
    }
}

namespace DevExpress.XtraReports.Serialization
{
    // Reads a control's properties from a layout (the layout XML has set them when the hook runs).
    public partial class XRSerializer { }
}

namespace DevExpress.XtraReports.Design
{
    // The field list of a designer: a tree of data members.
    public partial class FieldListTreeView : System.Windows.Forms.TreeView
    {
        public System.Windows.Forms.TreeNode FocusedNode { get => SelectedNode; set => SelectedNode = value; }
    }

    public partial class DataMemberListNode : System.Windows.Forms.TreeNode
    {
        public DataMemberListNode(string text, string dataMember) : base(text) { DataMember = dataMember; }
        public string DataMember { get; }
    }

    // The tabs of a design panel: the designer and the preview of the report.
    public partial class ReportTabControl : System.Windows.Forms.TabControl
    {
        // The report shown on the preview tab (a copy of the designed report).
        public UI.XtraReport PreviewReport { get; internal set; }
        public event EventHandler PreviewReportCreated;
        internal void RaisePreviewReportCreated() => PreviewReportCreated?.Invoke(this, EventArgs.Empty);
    }
}

namespace DevExpress.XtraReports.Design.Commands
{
    public partial class CommandExecuteEventArgs : EventArgs
    {
        public CommandExecuteEventArgs(object args) { Args = args; }
        // The parameter of the menu item (an Object() array).
        public object Args { get; }
    }
    public delegate void CommandExecuteEventHandler(object sender, CommandExecuteEventArgs e);
}

// Stand-in for DevExpress DevExpress.XtraReports.UI, written from the callers (005 galdaTix).
// A report is a plain tree of controls: each control keeps its bounds, texts, colours, borders,
// child controls, bindings and BeforePrint event; a report keeps its bands and data source.
// There is no rendering engine.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Printing;
using DevExpress.XtraPrinting;

namespace DevExpress.XtraReports.UI
{
    public enum ReportUnit { HundredthsOfAnInch, TenthsOfAMillimeter, Pixels }

    // Whether a control's own setting wins over a report style (all on by default).
    public partial class StylePriority
    {
        public bool UseBackColor { get; set; } = true;
        public bool UseBorderColor { get; set; } = true;
        public bool UseBorderDashStyle { get; set; } = true;
    }

    public partial class XRBinding
    {
        public XRBinding(string propertyName, object dataSource, string dataMember)
        {
            PropertyName = propertyName; DataSource = dataSource; DataMember = dataMember;
        }
        public string PropertyName { get; set; }
        public object DataSource { get; set; }
        public string DataMember { get; set; }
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

    public partial class XRControl : Component, IBrickOwner
    {
        public XRControl()
        {
            Controls = new XRControlCollection(this);
            DataBindings = new XRBindingCollection();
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
        public StylePriority StylePriority { get; } = new StylePriority();

        // Bounds are in report units (pixels at Dpi).
        public RectangleF BoundsF { get; set; }
        public PointF LocationF { get => BoundsF.Location; set => BoundsF = new RectangleF(value, BoundsF.Size); }
        public SizeF SizeF { get => BoundsF.Size; set => BoundsF = new RectangleF(BoundsF.Location, value); }
        public float LeftF { get => BoundsF.X; set => LocationF = new PointF(value, BoundsF.Y); }
        public float TopF { get => BoundsF.Y; set => LocationF = new PointF(BoundsF.X, value); }
        public float WidthF { get => BoundsF.Width; set => SizeF = new SizeF(value, BoundsF.Height); }
        public float HeightF { get => BoundsF.Height; set => SizeF = new SizeF(BoundsF.Width, value); }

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

        public XRControlCollection Controls { get; }
        public XRControl Parent { get; internal set; }
        public XRBindingCollection DataBindings { get; }

        // The nearest report above this control (the control itself when it is one).
        public XtraReportBase Report
        {
            get
            {
                for (XRControl c = this; c != null; c = c.Parent)
                    if (c is XtraReportBase rb) return rb;
                return null;
            }
        }

        public event PrintEventHandler BeforePrint;
        protected virtual void OnBeforePrint(PrintEventArgs e) => BeforePrint?.Invoke(this, e);

        protected virtual VisualBrick CreateBrick(VisualBrick[] childrenBricks) => new VisualBrick(this);
        protected virtual void PutStateToBrick(VisualBrick brick, PrintingSystemBase ps) { }
    }

    public partial class XRPanel : XRControl { }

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

    public partial class Band : XRControl { }

    // Bands of a report; adding a band makes the report its parent.
    public partial class BandCollection : Collection<Band>
    {
        readonly XRControl owner;
        public BandCollection(XRControl owner) { this.owner = owner; }
        protected override void InsertItem(int index, Band item)
        {
            base.InsertItem(index, item);
            if (item != null) item.Parent = owner;
        }
    }

    public partial class XtraReportBase : Band
    {
        public object DataSource { get; set; }
        public string DataMember { get; set; } = "";
        public BandCollection Bands { get; }
        public XtraReportBase() { Bands = new BandCollection(this); }
        public ReportUnit ReportUnit { get; set; } = ReportUnit.HundredthsOfAnInch;

        // A report's units per inch follow its ReportUnit.
        public override float Dpi
        {
            get
            {
                switch (ReportUnit)
                {
                    case ReportUnit.TenthsOfAMillimeter: return 254f;
                    case ReportUnit.Pixels: return GraphicsDpi.Pixel;
                    default: return 100f;
                }
            }
            set { }
        }
    }

    public partial class XtraReport : XtraReportBase { }
}

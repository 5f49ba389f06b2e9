// Stand-in for DevExpress DevExpress.Drawing, written from the callers (PriviNixReports: the
// designer placeholder of Package_Base.OnDraw): brushes and string formats that hold their settings.
using System.Drawing;

namespace DevExpress.Drawing
{
    public abstract partial class DXBrush : System.IDisposable
    {
        public virtual void Dispose() { }
    }

    public partial class DXSolidBrush : DXBrush
    {
        public DXSolidBrush(Color color) { Color = color; }
        public Color Color { get; set; }
    }

    public partial class DXStringFormat
    {
        public StringAlignment Alignment { get; set; }
        public StringAlignment LineAlignment { get; set; }
    }
}

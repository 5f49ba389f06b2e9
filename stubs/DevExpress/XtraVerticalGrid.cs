// Stand-in for DevExpress.XtraVerticalGrid, written from the callers (DorraLor.Reports): the property grid control
// is a WinForms PropertyGrid (it shows SelectedObjects).
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraVerticalGrid
{
    public partial class PGridOptionsView { public DefaultBoolean AllowReadOnlyRowAppearance { get; set; } }

    public partial class PropertyGridControl : PropertyGrid, ISupportInitialize
    {
        public object MenuManager { get; set; }
        public PGridOptionsView OptionsView { get; } = new PGridOptionsView();
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraVerticalGrid.Rows { }

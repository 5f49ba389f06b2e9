// Stand-in for DevExpress.DataAccess.Excel, written from the callers (DorraLor.Reports offers it in the report
// toolbox): a data source component that keeps its file name (no reader).
using System.ComponentModel;

namespace DevExpress.DataAccess.Excel
{
    public partial class ExcelDataSource : Component
    {
        public string Name { get; set; }
        public string FileName { get; set; }
    }
}

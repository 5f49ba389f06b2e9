// Stand-in for DevExpress.DataAccess.Json, written from the callers (DorraLor.Reports offers it in the report
// toolbox): a data source component that keeps its name (no reader).
using System.ComponentModel;

namespace DevExpress.DataAccess.Json
{
    public partial class JsonDataSource : Component
    {
        public string Name { get; set; }
    }
}

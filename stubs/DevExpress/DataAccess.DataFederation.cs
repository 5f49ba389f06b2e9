// Stand-in for DevExpress.DataAccess.DataFederation, written from the callers (DorraLor.Reports offers it in the
// report toolbox): a data source component that keeps its name (no federation).
using System.ComponentModel;

namespace DevExpress.DataAccess.DataFederation
{
    public partial class FederationDataSource : Component
    {
        public string Name { get; set; }
    }
}

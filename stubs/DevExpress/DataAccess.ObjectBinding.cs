// Stand-in for DevExpress.DataAccess.ObjectBinding (DevExpress libraries can't be had here).
// Written from the callers: 004's report data source classes carry <HighlightedClass()>.
using System;

namespace DevExpress.DataAccess.ObjectBinding
{
    /// <summary>Marks a class as a data source the report wizard shows first. Marker only.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public partial class HighlightedClassAttribute : Attribute
    {
    }
}

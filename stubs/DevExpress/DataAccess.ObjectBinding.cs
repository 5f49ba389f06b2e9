// Stand-in for DevExpress.DataAccess.ObjectBinding (DevExpress libraries can't be had here).
// Written from the callers: 004's report data source classes carry <HighlightedClass()>; reports (011,
// 013, 023) read an ObjectDataSource's object: an instance of DataSource when it is a type.
using System;
using System.Collections;

namespace DevExpress.DataAccess.ObjectBinding
{
    /// <summary>Marks a class as a data source the report wizard shows first. Marker only.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public partial class HighlightedClassAttribute : Attribute
    {
    }
}

namespace DevExpress.DataAccess.ObjectBinding
{
    public partial class ObjectDataSource
    {
        bool single;
        public string Name { get; set; }
        // A property of the data object whose value is the data.
        public string DataMember { get; set; }

        // Makes the data object (a new instance of DataSource when it is a type, else DataSource
        // itself, then its DataMember) and keeps it, or the items of a list, as Result.
        public void Fill()
        {
            var obj = DataSource is Type t ? Activator.CreateInstance(t) : DataSource;
            if (obj != null && !string.IsNullOrEmpty(DataMember))
            {
                var p = obj.GetType().GetProperty(DataMember);
                obj = p != null ? p.GetValue(obj, null) : obj.GetType().GetMethod(DataMember, Type.EmptyTypes)?.Invoke(obj, null);
            }
            Result = new Native.ObjectBinding.ResultTypedList();
            single = !(obj is IEnumerable) || obj is string;
            if (single) { if (obj != null) Result.Add(obj); }
            else foreach (var o in (IEnumerable)obj) Result.Add(o);
        }

        // The data object (filled on first use).
        internal object GetInstance()
        {
            if (Result == null) Fill();
            return single ? (Result.Count > 0 ? Result[0] : null) : Result;
        }
    }
}

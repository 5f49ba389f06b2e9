// Stand-in for DevExpress.DataAccess.ObjectBinding (DevExpress libraries can't be had here).
// Written from the callers: CutOptiOnlineObjects's report data source classes carry <HighlightedClass()>; reports (DorraLor.Reports,
// PriviNixReports) read an ObjectDataSource's object: an instance of DataSource when it is a type. In the
// designer's property grid, DataSource offers the highlighted classes.
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace DevExpress.DataAccess.ObjectBinding
{
    /// <summary>Marks a class as a data source the report wizard shows first. Marker only.</summary>
    [AttributeUsage(AttributeTargets.Class)]
    public partial class HighlightedClassAttribute : Attribute
    {
    }

    /// <summary>The choice of the data source's type (as the data source wizard offers it): in the property grid, a
    /// list of the classes of the loaded assemblies that carry HighlightedClass.</summary>
    internal class HighlightedClassEditor : UITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context) => UITypeEditorEditStyle.DropDown;
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            var types = AppDomain.CurrentDomain.GetAssemblies().Where(a => !a.IsDynamic)
                .SelectMany(a => { try { return a.GetTypes(); } catch (ReflectionTypeLoadException e) { return e.Types.Where(t => t != null).ToArray(); } })
                .Where(t => t.IsDefined(typeof(HighlightedClassAttribute), false)).OrderBy(t => t.Name).ToArray();
            return Choose(provider, types, t => ((Type)t).Name, value);
        }
        /// <summary>A drop-down list of the items' texts under the property; the item clicked is the new value.</summary>
        internal static object Choose(IServiceProvider provider, IList items, Func<object, string> text, object value)
        {
            var service = (IWindowsFormsEditorService)provider?.GetService(typeof(IWindowsFormsEditorService));
            if (service == null) return value;
            var list = new ListBox { IntegralHeight = false, Height = 150 };
            list.Items.AddRange(items.Cast<object>().Select(o => (object)text(o)).ToArray());
            list.SelectedIndex = items.IndexOf(value);
            list.Click += (s, e) => service.CloseDropDown();
            service.DropDownControl(list);
            return list.SelectedIndex >= 0 ? items[list.SelectedIndex] : value;
        }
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

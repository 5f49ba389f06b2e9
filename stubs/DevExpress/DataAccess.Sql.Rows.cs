// Stand-in addition to DevExpress.DataAccess.Sql.DataApi (see DataAccess.Sql.cs), written from the
// callers (DorraLor.Reports Tools.ToolsReports reads a column of an IRow by name): a result row knows its table when
// the report engine hands it out, and GetValue reads the named column.
using System;
using System.Globalization;
using DevExpress.DataAccess.Native.Sql;

namespace DevExpress.DataAccess.Native.Sql
{
    public partial class ResultRow
    {
        // The table the row belongs to (set by the report engine for the rows it prints).
        internal ResultTable Table { get; set; }
    }
}

namespace DevExpress.DataAccess.Sql.DataApi
{
    public static partial class RowExtensions
    {
        // The value of the named column (database nulls as null).
        public static T GetValue<T>(this IRow row, string columnName)
        {
            var rr = row as ResultRow;
            var table = rr?.Table ?? throw new InvalidOperationException("The row does not know its columns: " + columnName);
            int i = table.Columns.FindIndex(c => string.Equals(c.Name, columnName, StringComparison.OrdinalIgnoreCase));
            if (i < 0) throw new ArgumentException("Column '" + columnName + "' not found.", nameof(columnName));
            var v = i < rr.Count ? rr[i] : null;
            if (v == null || v is DBNull) return default(T);
            if (v is T t) return t;
            return (T)Convert.ChangeType(v, Nullable.GetUnderlyingType(typeof(T)) ?? typeof(T), CultureInfo.InvariantCulture);
        }
    }
}

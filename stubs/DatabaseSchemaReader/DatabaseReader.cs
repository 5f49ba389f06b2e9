// Stand-in for DatabaseSchemaReader (not served by any registry here): the members DorraLor.Xpo.WinForms calls
// (DatabaseReader(DbConnection).ReadAll(), DatabaseSchema.Tables, DatabaseTable/DatabaseColumn.Name, .Columns).
// Tables (no views, no system tables) and their columns are read through DbConnection.GetSchema("Tables") and GetSchema("Columns").
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using DatabaseSchemaReader.DataSchema;

namespace DatabaseSchemaReader
{
    public class DatabaseReader
    {
        private readonly DbConnection _connection;

        public DatabaseReader(DbConnection connection) { _connection = connection; }

        public DatabaseSchema ReadAll()
        {
            var schema = new DatabaseSchema();
            if (_connection.State != ConnectionState.Open) _connection.Open();
            var byName = new Dictionary<string, DatabaseTable>(StringComparer.OrdinalIgnoreCase);
            foreach (DataRow r in _connection.GetSchema("Tables").Rows)
            {
                var type = Text(r, "TABLE_TYPE");
                // views and the database's own system tables (e.g. sqlite_sequence) are no tables of the model
                if (type != null && (type.IndexOf("VIEW", StringComparison.OrdinalIgnoreCase) >= 0 || type.IndexOf("SYSTEM", StringComparison.OrdinalIgnoreCase) >= 0)) continue;
                var t = new DatabaseTable { Name = Text(r, "TABLE_NAME") };
                schema.Tables.Add(t);
                byName[t.Name] = t;
            }
            var cols = _connection.GetSchema("Columns");
            var hasOrdinal = cols.Columns.Contains("ORDINAL_POSITION");
            var rows = new List<DataRow>();
            foreach (DataRow r in cols.Rows) rows.Add(r);
            if (hasOrdinal) rows.Sort((a, b) => Convert.ToInt64(a["ORDINAL_POSITION"]).CompareTo(Convert.ToInt64(b["ORDINAL_POSITION"])));
            foreach (var r in rows)
            {
                DatabaseTable t;
                if (!byName.TryGetValue(Text(r, "TABLE_NAME") ?? "", out t)) continue;
                // Only names are filled here; the library's ReadAll also reads column data types,
                // nullability, primary and foreign keys, views and stored procedures.
                t.Columns.Add(new DatabaseColumn { Name = Text(r, "COLUMN_NAME") });
            }
            return schema;
        }

        private static string Text(DataRow r, string column)
        {
            if (!r.Table.Columns.Contains(column) || r[column] is DBNull) return null;
            return Convert.ToString(r[column]);
        }
    }
}

namespace DatabaseSchemaReader.DataSchema
{
    public class DatabaseSchema
    {
        public List<DatabaseTable> Tables { get; } = new List<DatabaseTable>();
    }

    public class DatabaseTable
    {
        public string Name { get; set; }
        public List<DatabaseColumn> Columns { get; } = new List<DatabaseColumn>();
    }

    public class DatabaseColumn
    {
        public string Name { get; set; }
    }
}

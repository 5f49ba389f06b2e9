// Stand-in for the DevExpress DataAccess SQL and object-binding types (DevExpress.DataAccess.Sql,
// .Sql.DataApi, .Native.Sql, .ObjectBinding, .Native.ObjectBinding), written from DorraLor.Dx's and DorraLor.Xpo.WinForms's callers:
// data holders with the members the code reads; SqlDataSource.Fill/RebuildResultSchema run its
// CustomSqlQuery queries through ADO.NET on its connection (SQLite via Mono.Data.Sqlite) into ResultTables.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Common;
using System.Linq;
using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.DataAccess.Native.Sql;

namespace DevExpress.DataAccess.Sql
{
    public partial class QueryParameter
    {
        public string Name { get; set; }
        public Type Type { get; set; } = typeof(object);
        public object Value { get; set; }
    }

    public partial class SqlQuery
    {
        public string Name { get; set; }
        public List<QueryParameter> Parameters { get; } = new List<QueryParameter>();
        /// <summary>The data source the query belongs to (read by reflection).</summary>
        internal SqlDataSource DataSource { get; set; }
    }

    public partial class SelectQuery : SqlQuery
    {
        public string FilterString { get; set; }
    }

    /// <summary>A query given as SQL text; parameters are bound as @Name.</summary>
    public partial class CustomSqlQuery : SqlQuery
    {
        public CustomSqlQuery() { }
        public CustomSqlQuery(string name, string sql) { Name = name; Sql = sql; }
        public string Sql { get; set; }
    }

    public partial class ConfigureDataConnectionEventArgs : EventArgs
    {
        public ConfigureDataConnectionEventArgs(string connectionName, DataConnectionParametersBase connectionParameters)
        { ConnectionName = connectionName; ConnectionParameters = connectionParameters; }
        public string ConnectionName { get; }
        public DataConnectionParametersBase ConnectionParameters { get; set; }
    }

    /// <summary>The tables the last Fill or RebuildResultSchema produced, one per query.</summary>
    public partial class ResultSet : List<ResultTable>
    {
        public ResultTable this[string name] => this.FirstOrDefault(t => string.Equals(t.TableName, name, StringComparison.OrdinalIgnoreCase));
    }

    public partial class SqlQueryCollection : List<SqlQuery>
    {
        readonly SqlDataSource owner;
        public SqlQueryCollection(SqlDataSource owner) { this.owner = owner; }
        public new void Add(SqlQuery query) { query.DataSource = owner; base.Add(query); }
    }

    /// <summary>Holds its name, connection and queries; Fill runs the queries on the connection.</summary>
    public partial class SqlDataSource : Component
    {
        public SqlDataSource() { Queries = new SqlQueryCollection(this); }
        public SqlDataSource(IContainer container) : this() { container?.Add(this); }
        public SqlDataSource(string connectionName) : this() { ConnectionName = connectionName; }
        public SqlDataSource(DataConnectionParametersBase connectionParameters) : this() { ConnectionParameters = connectionParameters; }
        public SqlDataSource(string connectionName, DataConnectionParametersBase connectionParameters) : this(connectionParameters) { ConnectionName = connectionName; }
        public string Name { get; set; }
        public string ConnectionName { get; set; }
        public DataConnectionParametersBase ConnectionParameters { get; set; }
        public DbConnection Connection { get; set; }
        public SqlQueryCollection Queries { get; }
        public ResultSet Result { get; } = new ResultSet();

        /// <summary>Raised before the connection is opened; handlers may set the parameters.</summary>
        public event EventHandler<ConfigureDataConnectionEventArgs> ConfigureDataConnection;

        /// <summary>Runs every query and keeps its rows in Result.</summary>
        public void Fill() => Run(false);

        /// <summary>Opens the connection (raising ConfigureDataConnection first); throws when it cannot.</summary>
        public void ValidateConnection() => GetOpenConnection();

        /// <summary>Runs every query for its columns only (Result gets no rows).</summary>
        public void RebuildResultSchema() => Run(true);

        void Run(bool schemaOnly)
        {
            var conn = GetOpenConnection();
            Result.Clear();
            foreach (var query in Queries)
            {
                // Only CustomSqlQuery runs in this stub, and any other query kind throws
                // NotSupportedException, unlike DevExpress, whose SqlDataSource also runs
                // SelectQuery and its other query kinds.
                var custom = query as CustomSqlQuery
                    ?? throw new NotSupportedException("Only CustomSqlQuery (SQL text) queries can be run here: " + query.Name);
                using (var cmd = conn.CreateCommand())
                {
                    cmd.CommandText = custom.Sql;
                    foreach (var qp in query.Parameters)
                    {
                        var p = cmd.CreateParameter();
                        p.ParameterName = qp.Name.StartsWith("@") ? qp.Name : "@" + qp.Name;
                        p.Value = qp.Value ?? DBNull.Value;
                        cmd.Parameters.Add(p);
                    }
                    using (var reader = cmd.ExecuteReader(schemaOnly ? CommandBehavior.SchemaOnly : CommandBehavior.Default))
                        Result.Add(ResultTable.Read(query.Name, reader, schemaOnly));
                }
            }
        }

        DbConnection GetOpenConnection()
        {
            if (Connection == null)
            {
                var e = new ConfigureDataConnectionEventArgs(ConnectionName, ConnectionParameters);
                ConfigureDataConnection?.Invoke(this, e);
                if (e.ConnectionParameters != null) ConnectionParameters = e.ConnectionParameters;
                // Only SQLiteConnectionParameters open a connection in this stub, through
                // Mono.Data.Sqlite, unlike DevExpress, which also opens other providers'
                // parameters such as MsSqlConnectionParameters.
                var sqlite = ConnectionParameters as SQLiteConnectionParameters
                    ?? throw new NotSupportedException("Only SQLite connections can be opened here (connection '" + ConnectionName + "').");
                Connection = new Mono.Data.Sqlite.SqliteConnection("Data Source=" + sqlite.FileName + ";Version=3"
                    + (string.IsNullOrEmpty(sqlite.Password) ? "" : ";Password=" + sqlite.Password));
            }
            if (Connection.State != ConnectionState.Open) Connection.Open();
            return Connection;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Connection?.Dispose();
            base.Dispose(disposing);
        }
    }
}

namespace DevExpress.DataAccess.Sql.DataApi
{
    public partial interface IColumn
    {
        string Name { get; }
        Type Type { get; }
    }

    public partial interface IRow : IEnumerable<object> { }

    public partial interface ITable : IEnumerable<IRow>
    {
        string Name { get; }
        IEnumerable<IColumn> Columns { get; }
    }
}

namespace DevExpress.DataAccess.Native.Sql
{
    public partial class ResultTableBase : List<object>
    {
        public string TableName { get; set; }
        public List<ResultColumn> Columns { get; } = new List<ResultColumn>();
    }

    public partial class ResultColumn : DevExpress.DataAccess.Sql.DataApi.IColumn
    {
        Type DevExpress.DataAccess.Sql.DataApi.IColumn.Type => PropertyType;
    }

    /// <summary>One row: the values in column order (database nulls as null).</summary>
    public partial class ResultRow : List<object>, DevExpress.DataAccess.Sql.DataApi.IRow { }

    /// <summary>A query's result: its columns and rows (ResultRow items).</summary>
    public partial class ResultTable : ResultTableBase, DevExpress.DataAccess.Sql.DataApi.ITable
    {
        public string Name => TableName;
        IEnumerable<DevExpress.DataAccess.Sql.DataApi.IColumn> DevExpress.DataAccess.Sql.DataApi.ITable.Columns => Columns;
        IEnumerator<DevExpress.DataAccess.Sql.DataApi.IRow> IEnumerable<DevExpress.DataAccess.Sql.DataApi.IRow>.GetEnumerator()
            => this.OfType<DevExpress.DataAccess.Sql.DataApi.IRow>().GetEnumerator();

        internal static ResultTable Read(string name, IDataReader reader, bool schemaOnly)
        {
            var table = new ResultTable { TableName = name };
            var rows = new List<ResultRow>();
            if (!schemaOnly)
                while (reader.Read())
                {
                    var row = new ResultRow();
                    for (int i = 0; i < reader.FieldCount; i++) row.Add(reader.IsDBNull(i) ? null : reader.GetValue(i));
                    rows.Add(row);
                }
            for (int i = 0; i < reader.FieldCount; i++)
            {
                // SQLite types values per row: the first value's type wins, else the declared type.
                var type = rows.Select(r => r[i]).FirstOrDefault(v => v != null)?.GetType();
                if (type == null) try { type = reader.GetFieldType(i); } catch { }
                table.Columns.Add(new ResultColumn(reader.GetName(i), type ?? typeof(object)));
            }
            table.AddRange(rows);
            return table;
        }
    }
}

namespace DevExpress.DataAccess.Native.ObjectBinding
{
    public partial class ResultTypedList : List<object> { }
}

namespace DevExpress.DataAccess.ObjectBinding
{
    public partial class Parameter
    {
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public partial class ObjectDataSource : Component
    {
        [Editor(typeof(HighlightedClassEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public object DataSource { get; set; }
        /// <summary>The loaded result (read by reflection).</summary>
        internal Native.ObjectBinding.ResultTypedList Result { get; set; }
    }
}

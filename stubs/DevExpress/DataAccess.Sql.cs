// Stand-in for the DevExpress DataAccess SQL and object-binding types (DevExpress.DataAccess.Sql,
// .Sql.DataApi, .Native.Sql, .ObjectBinding, .Native.ObjectBinding), written from 020's callers:
// plain data holders with the members the code reads.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Common;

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

    public partial class SqlQueryCollection : List<SqlQuery>
    {
        readonly SqlDataSource owner;
        public SqlQueryCollection(SqlDataSource owner) { this.owner = owner; }
        public new void Add(SqlQuery query) { query.DataSource = owner; base.Add(query); }
    }

    /// <summary>Holds its name, connection and queries.</summary>
    public partial class SqlDataSource : Component
    {
        public SqlDataSource() { Queries = new SqlQueryCollection(this); }
        public string Name { get; set; }
        public string ConnectionName { get; set; }
        public DbConnection Connection { get; set; }
        public SqlQueryCollection Queries { get; }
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
        public object DataSource { get; set; }
        /// <summary>The loaded result (read by reflection).</summary>
        internal Native.ObjectBinding.ResultTypedList Result { get; set; }
    }
}

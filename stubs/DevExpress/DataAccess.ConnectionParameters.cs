// Stand-in for DevExpress DataAccess connection parameters (DevExpress.DataAccess.ConnectionParameters)
// and the result column description (DevExpress.DataAccess.Native.Sql.ResultColumn), written from the
// callers in this repository: plain property holders.
using System;

namespace DevExpress.DataAccess.ConnectionParameters
{
    public abstract partial class DataConnectionParametersBase { }

    public enum MsSqlAuthorizationType { Windows, SqlServer }

    public partial class MsSqlConnectionParameters : DataConnectionParametersBase
    {
        public MsSqlAuthorizationType AuthorizationType { get; set; }
        public string ServerName { get; set; }
        public string DatabaseName { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
    }

    public partial class Access97ConnectionParameters : DataConnectionParametersBase
    {
        public string FileName { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
    }

    public partial class Access2007ConnectionParameters : DataConnectionParametersBase
    {
        public string FileName { get; set; }
        public string Password { get; set; }
    }

    public partial class SQLiteConnectionParameters : DataConnectionParametersBase
    {
        public string FileName { get; set; }
        public string Password { get; set; }
    }
}

namespace DevExpress.DataAccess.Native.Sql
{
    public partial class ResultColumn
    {
        public ResultColumn(string name, Type propertyType) { Name = name; PropertyType = propertyType; }
        public string Name { get; set; }
        public Type PropertyType { get; set; }
    }
}

namespace DevExpress.DataAccess.ConnectionParameters
{
    // Parameters of a file-based connection.
    public abstract partial class FileConnectionParametersBase : DataConnectionParametersBase
    {
        public string FileName { get; set; }
    }
}

// Stand-in for DevExpress XPO (DevExpress.Xpo, .Metadata, .DB, .Helpers, .Exceptions), written from
// the callers in this repository. A small object store: sessions keep objects (identity map), Save/
// Delete/CommitChanges write them through ADO.NET into the SQLite database that the connection string
// names (Mono.Data.Sqlite), tables are created from the persistent classes, collections/queries/
// FindObject/GetObjectByKey load them back and criteria are evaluated on the loaded objects.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using System.Text;
using DevExpress.Data.Filtering;
using DevExpress.Xpo.DB;
using DevExpress.Xpo.DB.Exceptions;
using DevExpress.Xpo.DB.Helpers;
using DevExpress.Xpo.Exceptions;
using DevExpress.Xpo.Helpers;
using DevExpress.Xpo.Metadata;
using DevExpress.Xpo.Metadata.Helpers;

namespace DevExpress.Xpo.DB
{
    public enum AutoCreateOption { DatabaseAndSchema, SchemaOnly, None, SchemaAlreadyExists }
    public enum SortingDirection { Ascending, Descending }

    public class QueryParameterCollection : List<OperandValue>
    {
        public QueryParameterCollection() { }
    }

    public partial class SelectStatementResultRow
    {
        public SelectStatementResultRow(object[] values) { Values = values; }
        public object[] Values { get; }
    }

    public partial class SelectStatementResult
    {
        public SelectStatementResult(params SelectStatementResultRow[] rows) { Rows = rows; }
        public SelectStatementResultRow[] Rows { get; }
    }

    public partial class SelectedData
    {
        public SelectedData(params SelectStatementResult[] resultSet) { ResultSet = resultSet; }
        public SelectStatementResult[] ResultSet { get; }
    }

    public enum DBColumnType { Unknown, Boolean, Byte, SByte, Char, Decimal, Double, Single, Int32, UInt32, Int16, UInt16, Int64, UInt64, String, DateTime, Guid, TimeSpan, ByteArray }

    public partial class DBColumn
    {
        public DBColumn(string name, bool isKey, int size, DBColumnType type)
        { Name = name; IsKey = isKey; Size = size; ColumnType = type; }
        public string Name { get; set; }
        public bool IsKey { get; set; }
        public bool IsIdentity { get; set; }
        public bool IsNullable { get; set; } = true;
        public int Size { get; set; }
        public DBColumnType ColumnType { get; set; }
        public override string ToString() => Name;

        public static DBColumnType GetColumnType(Type type)
        {
            type = Nullable.GetUnderlyingType(type) ?? type;
            if (type.IsEnum) type = Enum.GetUnderlyingType(type);
            if (type == typeof(byte[])) return DBColumnType.ByteArray;
            switch (Type.GetTypeCode(type))
            {
                case TypeCode.Boolean: return DBColumnType.Boolean;
                case TypeCode.Byte: return DBColumnType.Byte;
                case TypeCode.SByte: return DBColumnType.SByte;
                case TypeCode.Char: return DBColumnType.Char;
                case TypeCode.Decimal: return DBColumnType.Decimal;
                case TypeCode.Double: return DBColumnType.Double;
                case TypeCode.Single: return DBColumnType.Single;
                case TypeCode.Int32: return DBColumnType.Int32;
                case TypeCode.UInt32: return DBColumnType.UInt32;
                case TypeCode.Int16: return DBColumnType.Int16;
                case TypeCode.UInt16: return DBColumnType.UInt16;
                case TypeCode.Int64: return DBColumnType.Int64;
                case TypeCode.UInt64: return DBColumnType.UInt64;
                case TypeCode.String: return DBColumnType.String;
                case TypeCode.DateTime: return DBColumnType.DateTime;
            }
            if (type == typeof(Guid)) return DBColumnType.Guid;
            if (type == typeof(TimeSpan)) return DBColumnType.TimeSpan;
            return DBColumnType.Unknown;
        }
    }

    public partial class DBIndex
    {
        public DBIndex(string name, IEnumerable<string> columns, bool isUnique) { Name = name; Columns.AddRange(columns); IsUnique = isUnique; }
        public string Name { get; set; }
        public List<string> Columns { get; } = new List<string>();
        public bool IsUnique { get; set; }
    }

    public partial class DBTable
    {
        public DBTable(string name) { Name = name; }
        public string Name { get; set; }
        public List<DBColumn> Columns { get; } = new List<DBColumn>();
        public List<DBIndex> Indexes { get; } = new List<DBIndex>();
        public DBColumn GetColumn(string name) => Columns.FirstOrDefault(c => string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase));
        public override string ToString() => Name;
    }

    public interface IDataStore
    {
        AutoCreateOption AutoCreateOption { get; }
    }

    public interface IDataStoreSchemaExplorer { }

    /// <summary>ADO.NET based store: runs SQL on its connection and keeps table schemas in step.</summary>
    public abstract partial class ConnectionProviderSql : IDataStore, IDataStoreSchemaExplorer, IDisposable
    {
        protected ConnectionProviderSql(IDbConnection connection, AutoCreateOption autoCreateOption)
        { Connection = connection; AutoCreateOption = autoCreateOption; }

        public IDbConnection Connection { get; }
        public IDbTransaction Transaction { get; set; }
        public AutoCreateOption AutoCreateOption { get; }
        internal readonly object SyncRoot = new object();

        void Open() { if (Connection.State != ConnectionState.Open) Connection.Open(); }

        IDbCommand Command(string sql, IEnumerable<KeyValuePair<string, object>> parameters)
        {
            Open();
            var cmd = Connection.CreateCommand();
            cmd.CommandText = sql;
            cmd.Transaction = Transaction;
            if (parameters != null)
                foreach (var p in parameters)
                {
                    var par = cmd.CreateParameter();
                    par.ParameterName = p.Key.StartsWith("@") || p.Key.StartsWith(":") ? p.Key : "@" + p.Key;
                    par.Value = ToDb(p.Value);
                    cmd.Parameters.Add(par);
                }
            return cmd;
        }

        internal static object ToDb(object v)
        {
            switch (v)
            {
                case null: return DBNull.Value;
                case Enum e: return Convert.ChangeType(e, Enum.GetUnderlyingType(e.GetType()), CultureInfo.InvariantCulture);
                case char c: return c.ToString();
                case TimeSpan ts: return ts.TotalSeconds;
                default: return v;
            }
        }

        public int ExecuteNonQuery(string sql, IEnumerable<KeyValuePair<string, object>> parameters = null)
        {
            lock (SyncRoot) using (var cmd = Command(sql, parameters)) return cmd.ExecuteNonQuery();
        }

        public object ExecuteScalar(string sql, IEnumerable<KeyValuePair<string, object>> parameters = null)
        {
            lock (SyncRoot) using (var cmd = Command(sql, parameters))
            {
                var v = cmd.ExecuteScalar();
                return v is DBNull ? null : v;
            }
        }

        /// <summary>Runs a query; returns the rows and (name, db type, .NET type name) per column.</summary>
        public List<object[]> ExecuteQuery(string sql, IEnumerable<KeyValuePair<string, object>> parameters, out List<object[]> columns)
        {
            lock (SyncRoot) using (var cmd = Command(sql, parameters))
            using (var r = cmd.ExecuteReader())
            {
                columns = new List<object[]>();
                var narrow = new bool[r.FieldCount];
                for (int i = 0; i < r.FieldCount; i++)
                {
                    string dbType = r.GetDataTypeName(i) ?? "";
                    Type t = r.GetFieldType(i) ?? typeof(object);
                    // Integer key columns come back as Int64; they hold Int32 values (as with other servers).
                    narrow[i] = string.Equals(dbType, "INTEGER", StringComparison.OrdinalIgnoreCase);
                    if (narrow[i]) t = typeof(int);
                    columns.Add(new object[] { r.GetName(i), dbType, t.Name });
                }
                var rows = new List<object[]>();
                while (r.Read())
                {
                    var vals = new object[r.FieldCount];
                    for (int i = 0; i < vals.Length; i++)
                    {
                        object v = r.IsDBNull(i) ? null : r.GetValue(i);
                        if (narrow[i] && v is long l && l >= int.MinValue && l <= int.MaxValue) v = (int)l;
                        vals[i] = v;
                    }
                    rows.Add(vals);
                }
                return rows;
            }
        }

        protected abstract string GetSqlType(DBColumn column);
        public abstract string[] GetStorageTablesList(bool includeViews);
        public abstract DBTable[] GetStorageTables(params string[] tables);
        protected abstract long GetIdentity();

        internal long LastIdentity() { lock (SyncRoot) return GetIdentity(); }

        internal static string Q(string name) => "[" + name.Replace("]", "]]") + "]";

        /// <summary>Creates the table or adds missing columns and indexes.</summary>
        public virtual void UpdateSchema(params DBTable[] tables)
        {
            lock (SyncRoot)
                foreach (var table in tables)
                {
                    var existing = GetStorageTables(table.Name).FirstOrDefault();
                    if (existing == null)
                    {
                        var cols = table.Columns.Select(c => Q(c.Name) + " " + ColumnDefinition(c));
                        ExecuteNonQuery("CREATE TABLE " + Q(table.Name) + " (" + string.Join(", ", cols) + ")");
                    }
                    else
                        foreach (var c in table.Columns.Where(c => existing.GetColumn(c.Name) == null))
                            ExecuteNonQuery("ALTER TABLE " + Q(table.Name) + " ADD COLUMN " + Q(c.Name) + " " + GetSqlType(c) + " NULL");
                    foreach (var ix in table.Indexes)
                    {
                        try
                        {
                            ExecuteNonQuery("CREATE " + (ix.IsUnique ? "UNIQUE " : "") + "INDEX IF NOT EXISTS " + Q(ix.Name) + " ON " + Q(table.Name)
                                + " (" + string.Join(", ", ix.Columns.Select(Q)) + ")");
                        }
                        catch (DbException) { /* existing rows break a unique index: keep the table usable */ }
                    }
                }
        }

        string ColumnDefinition(DBColumn c)
        {
            if (c.IsKey && c.IsIdentity) return "INTEGER PRIMARY KEY AUTOINCREMENT";
            if (c.IsKey) return GetSqlType(c) + " PRIMARY KEY";
            return GetSqlType(c) + (c.IsNullable ? " NULL" : " NOT NULL");
        }

        public void Dispose()
        {
            try { Connection?.Close(); } catch { }
            Connection?.Dispose();
        }
    }

    public partial class SQLiteConnectionProvider : ConnectionProviderSql
    {
        public SQLiteConnectionProvider(IDbConnection connection, AutoCreateOption autoCreateOption) : base(connection, autoCreateOption) { }

        public const string XpoProviderTypeString = "SQLite";

        public static string GetConnectionString(string database) => "XpoProvider=SQLite;Data Source=" + database;

        public static IDataStore CreateProviderFromString(string connectionString, AutoCreateOption autoCreateOption)
        {
            var p = new ConnectionStringParser(connectionString);
            var file = p.GetPartByName("Data Source");
            if (file == "") throw new UnableToOpenDatabaseException(connectionString, new ArgumentException("Data Source is not set."));
            bool memory = file.Equals(":memory:", StringComparison.OrdinalIgnoreCase);
            if (!memory && !File.Exists(file) && autoCreateOption != AutoCreateOption.DatabaseAndSchema)
                throw new UnableToOpenDatabaseException(connectionString, new FileNotFoundException("SQLite database file not found.", file));
            var conn = new Mono.Data.Sqlite.SqliteConnection("Data Source=" + file + ";Version=3");
            try { conn.Open(); }
            catch (Exception ex) { conn.Dispose(); throw new UnableToOpenDatabaseException(connectionString, ex); }
            return new SQLiteConnectionProvider(conn, autoCreateOption);
        }

        protected override long GetIdentity() => Convert.ToInt64(ExecuteScalar("SELECT last_insert_rowid()"), CultureInfo.InvariantCulture);

        protected override string GetSqlType(DBColumn c)
        {
            switch (c.ColumnType)
            {
                case DBColumnType.Boolean: return "BIT";
                case DBColumnType.Byte: case DBColumnType.SByte: case DBColumnType.Int16: case DBColumnType.UInt16: case DBColumnType.Int32: return "INT";
                case DBColumnType.UInt32: case DBColumnType.Int64: case DBColumnType.UInt64: return "BIGINT";
                case DBColumnType.Char: return "NCHAR(1)";
                case DBColumnType.Decimal: return "DECIMAL";
                case DBColumnType.Double: case DBColumnType.TimeSpan: return "DOUBLE";
                case DBColumnType.Single: return "REAL";
                case DBColumnType.DateTime: return "DATETIME";
                case DBColumnType.Guid: return "UNIQUEIDENTIFIER";
                case DBColumnType.ByteArray: return "BLOB";
                case DBColumnType.String: return c.Size > 0 && c.Size <= 4000 ? "NVARCHAR(" + c.Size + ")" : "TEXT";
                default: return "TEXT";
            }
        }

        public override string[] GetStorageTablesList(bool includeViews)
        {
            var rows = ExecuteQuery("SELECT name FROM sqlite_master WHERE (type = 'table'" + (includeViews ? " OR type = 'view'" : "")
                + ") AND name NOT LIKE 'sqlite_%' ORDER BY name", null, out _);
            return rows.Select(r => (string)r[0]).ToArray();
        }

        public override DBTable[] GetStorageTables(params string[] tables)
        {
            var result = new List<DBTable>();
            var all = new HashSet<string>(GetStorageTablesList(true), StringComparer.OrdinalIgnoreCase);
            foreach (var name in tables)
            {
                if (!all.Contains(name)) continue;
                var t = new DBTable(name);
                foreach (var r in ExecuteQuery("PRAGMA table_info(" + Q(name) + ")", null, out _))
                {
                    var typeName = Convert.ToString(r[2], CultureInfo.InvariantCulture) ?? "";
                    var col = new DBColumn((string)r[1], Convert.ToInt64(r[5], CultureInfo.InvariantCulture) > 0, 0, ColumnTypeFromSql(typeName));
                    col.IsNullable = Convert.ToInt64(r[3], CultureInfo.InvariantCulture) == 0;
                    t.Columns.Add(col);
                }
                result.Add(t);
            }
            return result.ToArray();
        }

        static DBColumnType ColumnTypeFromSql(string t)
        {
            t = t.ToUpperInvariant();
            if (t.StartsWith("BIT") || t.StartsWith("BOOL")) return DBColumnType.Boolean;
            if (t == "INT" || t == "INTEGER" || t == "SMALLINT" || t == "TINYINT") return DBColumnType.Int32;
            if (t.StartsWith("BIGINT")) return DBColumnType.Int64;
            if (t.StartsWith("DOUBLE") || t.StartsWith("FLOAT")) return DBColumnType.Double;
            if (t.StartsWith("REAL")) return DBColumnType.Single;
            if (t.StartsWith("DECIMAL") || t.StartsWith("NUMERIC") || t.StartsWith("MONEY")) return DBColumnType.Decimal;
            if (t.StartsWith("DATE") || t.StartsWith("TIME")) return DBColumnType.DateTime;
            if (t.StartsWith("UNIQUEIDENTIFIER") || t.StartsWith("GUID")) return DBColumnType.Guid;
            if (t.StartsWith("BLOB") || t.StartsWith("IMAGE") || t.Contains("BINARY")) return DBColumnType.ByteArray;
            return DBColumnType.String;
        }
    }

    public static partial class AccessConnectionProvider
    {
        /// <summary>
        /// Only the connection string is built here. XpoDefault.GetConnectionProvider below rejects
        /// XpoProvider=MSAccess with an UnableToOpenDatabaseException, whereas XPO opens such
        /// Access databases through OLE DB.
        /// </summary>
        public static string GetConnectionString(string database) => GetConnectionString(database, "Admin", "");
        public static string GetConnectionString(string database, string userId, string password)
            => "XpoProvider=MSAccess;Provider=Microsoft.Jet.OLEDB.4.0;Mode=Share Deny None;data source=" + database + ";user id=" + userId + ";password=" + password + ";";
    }
}

namespace DevExpress.Xpo.DB.Helpers
{
    /// <summary>Splits a connection string into name/value parts (names compared ignoring case).</summary>
    public partial class ConnectionStringParser
    {
        // Read by name through reflection in FktConnectionsParameter.GetAllPartsInConnectionStringParser.
        private readonly System.Collections.Specialized.OrderedDictionary propertyTable =
            new System.Collections.Specialized.OrderedDictionary(StringComparer.OrdinalIgnoreCase);

        public ConnectionStringParser(string connectionString)
        {
            foreach (var part in (connectionString ?? "").Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq <= 0) continue;
                var name = part.Substring(0, eq).Trim();
                var value = part.Substring(eq + 1).Trim();
                if (value.Length > 1 && (value[0] == '"' || value[0] == '\'') && value[value.Length - 1] == value[0]) value = value.Substring(1, value.Length - 2);
                propertyTable[name] = value;
            }
        }

        public string GetPartByName(string partName) => propertyTable.Contains(partName) ? (string)propertyTable[partName] : string.Empty;
        public bool PartExists(string partName) => propertyTable.Contains(partName);
        public void RemovePartByName(string partName) => propertyTable.Remove(partName);

        public string GetConnectionString()
        {
            var sb = new StringBuilder();
            foreach (DictionaryEntry e in propertyTable)
            {
                var v = (string)e.Value;
                if (v.Contains(";")) v = "\"" + v + "\"";
                sb.Append(e.Key).Append('=').Append(v).Append(';');
            }
            return sb.ToString();
        }

        public override string ToString() => GetConnectionString();
    }
}

namespace DevExpress.Xpo.DB.Exceptions
{
    public class UnableToOpenDatabaseException : Exception
    {
        public UnableToOpenDatabaseException(string connectionString, Exception innerException)
            : base("Unable to open database. " + innerException?.Message, innerException) { ConnectionString = connectionString; }
        public string ConnectionString { get; }
    }
}

namespace DevExpress.Xpo.Exceptions
{
    public class LockingException : Exception
    {
        public LockingException() : base("Cannot persist the object. It was modified or deleted (purged) by another application.") { }
    }

    public class KeyPropertyAbsentException : Exception
    {
        public KeyPropertyAbsentException(Type type) : base("The " + type.FullName + " class has no key property.") { }
    }

    public class PropertyMissingException : Exception
    {
        public PropertyMissingException(string className, string propertyName) : base("The '" + className + "' class has no '" + propertyName + "' member.") { }
    }
}

namespace DevExpress.Xpo.Metadata
{
    public abstract partial class ValueConverter
    {
        public abstract Type StorageType { get; }
        public abstract object ConvertToStorageType(object value);
        public abstract object ConvertFromStorageType(object value);
    }

    /// <summary>Class metadata built from reflection; one shared cache per type.</summary>
    public abstract partial class XPDictionary
    {
        static readonly Dictionary<Type, XPClassInfo> cache = new Dictionary<Type, XPClassInfo>();
        internal static readonly ReflectionDictionary Default = new ReflectionDictionary();

        public XPClassInfo GetClassInfo(Type classType)
        {
            var ci = QueryClassInfo(classType);
            if (ci == null) throw new ArgumentException("The type " + classType + " is not a persistent class.");
            return ci;
        }
        public XPClassInfo GetClassInfo(object theObject) => theObject as XPClassInfo ?? GetClassInfo(theObject.GetType());
        public XPClassInfo QueryClassInfo(Type classType)
        {
            if (classType == null || !typeof(PersistentBase).IsAssignableFrom(classType)) return null;
            lock (cache)
            {
                if (!cache.TryGetValue(classType, out var ci)) { ci = new XPClassInfo(this, classType); cache[classType] = ci; }
                return ci;
            }
        }

        public DBTable[] GetDataStoreSchema(IEnumerable<Type> types)
            => types.Select(QueryClassInfo).Where(c => c != null && c.IsPersistent).Select(c => c.Table).ToArray();
    }

    public partial class ReflectionDictionary : XPDictionary { }

    public partial class XPClassInfo
    {
        internal XPClassInfo(XPDictionary dictionary, Type classType)
        {
            Dictionary = dictionary;
            ClassType = classType;
            Attributes = System.Attribute.GetCustomAttributes(classType, true);
            var own = (PersistentAttribute)System.Attribute.GetCustomAttribute(classType, typeof(PersistentAttribute), false);
            TableName = own?.MapTo ?? classType.Name;
            IsPersistent = !classType.IsAbstract && System.Attribute.GetCustomAttribute(classType, typeof(NonPersistentAttribute), false) == null;
            var lockingAttr = Attributes.OfType<OptimisticLockingAttribute>().FirstOrDefault();
            bool locking = lockingAttr == null || lockingAttr.Enabled;

            var props = new List<PropertyInfo>();
            // Each class here gets one table holding its own members and every inherited one up to
            // XPBaseObject, base classes first and in declaration order. XPO by default maps a
            // derived class to its own table, which holds only that class's members and is joined
            // to the base table by key.
            for (var t = classType; t != null && t != typeof(XPBaseObject) && t != typeof(PersistentBase) && t != typeof(object); t = t.BaseType)
                props.InsertRange(0, t.GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly)
                    .Where(p => p.GetIndexParameters().Length == 0).OrderBy(p => p.MetadataToken));
            var seen = new HashSet<string>();
            var members = new List<XPMemberInfo>();
            // Most derived declaration wins (overrides and shadows).
            foreach (var p in Enumerable.Reverse(props))
                if (seen.Add(p.Name)) members.Insert(0, new ReflectionPropertyInfo(this, p));
            KeyProperty = members.FirstOrDefault(m => m.IsKey);
            if (KeyProperty != null) { members.Remove(KeyProperty); members.Insert(0, KeyProperty); }
            if (locking) { OptimisticLockField = new ServiceField(this, "OptimisticLockField", typeof(int)); members.Add(OptimisticLockField); }
            Members = members.AsReadOnly();
        }

        public XPDictionary Dictionary { get; }
        public Type ClassType { get; }
        public string FullName => ClassType.FullName;
        public string TableName { get; }
        public bool IsPersistent { get; }
        public Attribute[] Attributes { get; }
        public XPMemberInfo KeyProperty { get; }
        public XPMemberInfo OptimisticLockField { get; }
        public IList<XPMemberInfo> Members { get; }
        public IEnumerable<XPMemberInfo> PersistentProperties => Members.Where(m => m.IsPersistent);
        public IEnumerable<XPMemberInfo> CollectionProperties => Members.Where(m => m.IsCollection);
        public IEnumerable<XPMemberInfo> AssociationListProperties => Members.Where(m => m.IsAssociationList);

        public XPMemberInfo FindMember(string memberName) => Members.FirstOrDefault(m => m.Name == memberName)
            ?? Members.FirstOrDefault(m => string.Equals(m.Name, memberName, StringComparison.OrdinalIgnoreCase));
        public XPMemberInfo GetMember(string memberName) => FindMember(memberName) ?? throw new PropertyMissingException(ClassType.FullName, memberName);
        public XPMemberInfo GetPersistentMember(string memberName)
        {
            var m = Members.FirstOrDefault(x => x.IsPersistent && (x.Name == memberName || x.MappingField == memberName));
            return m ?? throw new PropertyMissingException(ClassType.FullName, memberName);
        }

        public object CreateNewObject(Session session)
            => Activator.CreateInstance(ClassType, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, new object[] { session }, null);

        DBTable table;
        public DBTable Table
        {
            get
            {
                if (table != null) return table;
                var t = new DBTable(TableName);
                foreach (var m in PersistentProperties)
                {
                    var c = new DBColumn(m.MappingField, m.IsKey, m.MappingFieldSize, DBColumn.GetColumnType(m.StorageType));
                    c.IsIdentity = m.IsKey && m.IsAutoGenerate && c.ColumnType == DBColumnType.Int32 || m.IsKey && m.IsAutoGenerate && c.ColumnType == DBColumnType.Int64;
                    c.IsNullable = !m.IsKey && !(m.FindAttribute<NullableAttribute>()?.IsNullable == false);
                    t.Columns.Add(c);
                    var ix = m.FindAttribute<IndexedAttribute>();
                    if (ix != null && !m.IsKey)
                        t.Indexes.Add(new DBIndex(ix.Name ?? "i" + m.MappingField + "_" + TableName, new[] { m.MappingField }, ix.Unique));
                }
                return table = t;
            }
        }

        public override string ToString() => FullName;
    }

    public abstract partial class XPMemberInfo
    {
        protected XPMemberInfo(XPClassInfo owner) { Owner = owner; }
        public XPClassInfo Owner { get; }
        public abstract string Name { get; }
        public abstract Type MemberType { get; }
        public virtual string MappingField => Name;
        public virtual Attribute[] Attributes => new Attribute[0];
        public virtual bool IsPersistent => false;
        public virtual bool IsKey => false;
        public virtual bool IsAutoGenerate => false;
        public virtual bool IsDelayed => false;
        public virtual bool IsReadOnly => false;
        public virtual bool IsCollection => false;
        public virtual bool IsAssociation => false;
        public bool IsAssociationList => IsAssociation && IsCollection;
        /// <summary>
        /// Always false here, so many-to-many associations are not supported, and
        /// GetAssociatedMember never pairs two collection ends; XPO sets this for an association
        /// whose both ends are collections.
        /// </summary>
        public bool IsManyToMany => false;
        public virtual bool IsAggregated => false;
        public virtual string AssociationName => null;
        public virtual ValueConverter Converter => null;
        public virtual int MappingFieldSize => SizeAttribute.DefaultStringMappingFieldSize;
        public string DisplayName => Name;
        /// <summary>The persistent class this reference member points to (Nothing for plain values).</summary>
        public XPClassInfo ReferenceType => typeof(PersistentBase).IsAssignableFrom(MemberType) && !IsCollection ? Owner.Dictionary.QueryClassInfo(MemberType) : null;
        /// <summary>Element class of a collection member.</summary>
        public virtual XPClassInfo CollectionElementType => null;
        public Type StorageType => Converter?.StorageType ?? ReferenceType?.KeyProperty?.MemberType ?? MemberType;
        public abstract object GetValue(object theObject);
        public abstract void SetValue(object theObject, object theValue);
        public T FindAttribute<T>() where T : Attribute => Attributes.OfType<T>().FirstOrDefault();

        /// <summary>The reference member at the other end of an association list.</summary>
        public XPMemberInfo GetAssociatedMember()
        {
            var element = IsCollection ? CollectionElementType : ReferenceType;
            if (element == null || AssociationName == null) return null;
            return element.Members.FirstOrDefault(m => m != this && m.AssociationName == AssociationName && m.IsCollection != IsCollection);
        }
        public override string ToString() => Name;
    }

    public partial class ReflectionPropertyInfo : XPMemberInfo
    {
        readonly PropertyInfo property;
        readonly Attribute[] attributes;
        readonly bool persistent;

        internal ReflectionPropertyInfo(XPClassInfo owner, PropertyInfo property) : base(owner)
        {
            this.property = property;
            attributes = System.Attribute.GetCustomAttributes(property, true);
            var key = attributes.OfType<KeyAttribute>().FirstOrDefault();
            isKey = key != null;
            isAutoGenerate = key?.AutoGenerate ?? false;
            var conv = attributes.OfType<ValueConverterAttribute>().FirstOrDefault();
            converter = conv?.Converter;
            mappingField = attributes.OfType<PersistentAttribute>().FirstOrDefault()?.MapTo ?? property.Name;
            persistent = !IsCollection && !attributes.OfType<NonPersistentAttribute>().Any() && property.GetGetMethod() != null
                && (attributes.OfType<PersistentAttribute>().Any() || property.GetSetMethod(true) != null)
                && (converter != null || IsStorable(property.PropertyType) || typeof(PersistentBase).IsAssignableFrom(property.PropertyType));
        }

        readonly bool isKey, isAutoGenerate;
        readonly ValueConverter converter;
        readonly string mappingField;

        internal static bool IsStorable(Type t)
        {
            t = Nullable.GetUnderlyingType(t) ?? t;
            return t.IsPrimitive || t.IsEnum || t == typeof(string) || t == typeof(decimal) || t == typeof(DateTime)
                || t == typeof(Guid) || t == typeof(byte[]) || t == typeof(TimeSpan);
        }

        public PropertyInfo PropertyInfo => property;
        public override string Name => property.Name;
        public override Type MemberType => property.PropertyType;
        public override string MappingField => mappingField;
        public override Attribute[] Attributes => attributes;
        public override bool IsPersistent => persistent;
        public override bool IsKey => isKey;
        public override bool IsAutoGenerate => isAutoGenerate;
        public override bool IsDelayed => attributes.OfType<DelayedAttribute>().Any();
        public override bool IsReadOnly => property.GetSetMethod(true) == null;
        public override bool IsCollection => typeof(XPBaseCollection).IsAssignableFrom(property.PropertyType);
        public override bool IsAssociation => attributes.OfType<AssociationAttribute>().Any();
        public override bool IsAggregated => attributes.OfType<AggregatedAttribute>().Any();
        public override string AssociationName => attributes.OfType<AssociationAttribute>().FirstOrDefault()?.Name;
        public override ValueConverter Converter => converter;
        public override int MappingFieldSize => attributes.OfType<SizeAttribute>().FirstOrDefault()?.Size ?? SizeAttribute.DefaultStringMappingFieldSize;
        public override XPClassInfo CollectionElementType
        {
            get
            {
                var t = property.PropertyType;
                while (t != null && !(t.IsGenericType && t.GetGenericTypeDefinition() == typeof(XPCollection<>))) t = t.BaseType;
                return t == null ? null : Owner.Dictionary.QueryClassInfo(t.GetGenericArguments()[0]);
            }
        }

        public override object GetValue(object theObject) => property.GetValue(theObject, null);
        public override void SetValue(object theObject, object theValue)
        {
            var setter = property.GetSetMethod(true);
            if (setter == null) throw new InvalidOperationException("The property " + Owner.ClassType.Name + "." + Name + " is read-only.");
            setter.Invoke(theObject, new[] { ValueHelper.ChangeType(theValue, property.PropertyType) });
        }
    }

    internal static class ValueHelper
    {
        /// <summary>Converts a stored or given value to the member's type (Nothing gives the type's default).</summary>
        public static object ChangeType(object value, Type type)
        {
            if (value is DBNull) value = null;
            var under = Nullable.GetUnderlyingType(type);
            if (value == null) return type.IsValueType && under == null ? Activator.CreateInstance(type) : null;
            if (type.IsInstanceOfType(value)) return value;
            var t = under ?? type;
            if (t.IsEnum)
                return value is string s ? Enum.Parse(t, s) : Enum.ToObject(t, Convert.ToInt64(value, CultureInfo.InvariantCulture));
            if (t == typeof(Guid)) return value is byte[] b ? new Guid(b) : Guid.Parse(value.ToString());
            if (t == typeof(TimeSpan)) return value is string ts ? TimeSpan.Parse(ts, CultureInfo.InvariantCulture) : TimeSpan.FromSeconds(Convert.ToDouble(value, CultureInfo.InvariantCulture));
            if (t == typeof(DateTime) && value is string ds) return DateTime.Parse(ds, CultureInfo.InvariantCulture);
            if (t == typeof(bool) && value is string bs) return bs == "1" || bool.Parse(bs);
            if (t == typeof(string)) return Convert.ToString(value, CultureInfo.InvariantCulture);
            if (value is IConvertible) return Convert.ChangeType(value, t, CultureInfo.InvariantCulture);
            return value;
        }
    }
}

namespace DevExpress.Xpo.Metadata.Helpers
{
    /// <summary>A column XPO keeps for itself (OptimisticLockField).</summary>
    public partial class ServiceField : XPMemberInfo
    {
        readonly string name;
        readonly Type type;
        public ServiceField(XPClassInfo owner, string name, Type type) : base(owner) { this.name = name; this.type = type; }
        public override string Name => name;
        public override Type MemberType => type;
        public override bool IsPersistent => true;
        public override object GetValue(object theObject) => ((XPBaseObject)theObject).lockValue;
        public override void SetValue(object theObject, object theValue)
            => ((XPBaseObject)theObject).lockValue = theValue == null ? (int?)null : Convert.ToInt32(theValue, CultureInfo.InvariantCulture);
    }
}

namespace DevExpress.Xpo.Helpers
{
    /// <summary>The data layer a session works on; wraps the layer it was given.</summary>
    public partial class DataLayerWrapperS18452 : IDataLayer
    {
        public DataLayerWrapperS18452(IDataLayer nested) { Nested = nested; }
        public IDataLayer Nested { get; }
        public IDbConnection Connection => Nested.Connection;
        public XPDictionary Dictionary => Nested.Dictionary;
        public AutoCreateOption AutoCreateOption => Nested.AutoCreateOption;
        public void Dispose() => Nested.Dispose();
    }
}

namespace DevExpress.Xpo
{
    #region attributes
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class NonPersistentAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class PersistentAttribute : Attribute
    {
        public PersistentAttribute(string mapTo) { MapTo = mapTo; }
        public string MapTo { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class SizeAttribute : Attribute
    {
        public const int DefaultStringMappingFieldSize = 100;
        public const int Unlimited = -1;
        public SizeAttribute(int size) { Size = size; }
        public int Size { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class IndexedAttribute : Attribute
    {
        public IndexedAttribute() { }
        public string Name { get; set; }
        public bool Unique { get; set; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class NullableAttribute : Attribute
    {
        public NullableAttribute(bool isNullable) { IsNullable = isNullable; }
        public bool IsNullable { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class KeyAttribute : Attribute
    {
        public KeyAttribute() { }
        public KeyAttribute(bool autoGenerate) { AutoGenerate = autoGenerate; }
        public bool AutoGenerate { get; set; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class AssociationAttribute : Attribute
    {
        public AssociationAttribute(string name) { Name = name; }
        public string Name { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class AggregatedAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class DelayedAttribute : Attribute
    {
        public DelayedAttribute(bool updateModifiedOnly) { }
    }

    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class DeferredDeletionAttribute : Attribute
    {
        /// <summary>
        /// Enabled is never read here, so deleting always removes the row with DELETE. In XPO, when
        /// deferred deletion is on, the row is kept and marked in a GCRecord column.
        /// </summary>
        public DeferredDeletionAttribute(bool enabled) { Enabled = enabled; }
        public bool Enabled { get; }
    }

    [AttributeUsage(AttributeTargets.Class, Inherited = true)]
    public sealed class OptimisticLockingAttribute : Attribute
    {
        public OptimisticLockingAttribute(bool enabled) { Enabled = enabled; }
        public bool Enabled { get; }
    }

    [AttributeUsage(AttributeTargets.All, Inherited = true)]
    public sealed class MemberDesignTimeVisibilityAttribute : Attribute
    {
        public MemberDesignTimeVisibilityAttribute(bool isVisible) { }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class NullValueAttribute : Attribute
    {
        /// <summary>
        /// Value is never read here, so no member value is stored as NULL because of it; XPO writes
        /// NULL for a member holding this value and reads NULL back as this value.
        /// </summary>
        public NullValueAttribute(object value) { Value = value; }
        public object Value { get; }
    }

    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field, Inherited = true)]
    public sealed class ValueConverterAttribute : Attribute
    {
        public ValueConverterAttribute(Type converterType) { Converter = (ValueConverter)Activator.CreateInstance(converterType); }
        public ValueConverter Converter { get; }
    }
    #endregion

    #region enums, event args
    public enum LockingOption { None, Optimistic }
    public enum ObjectChangeReason { Reset, PropertyChanged, BeginEdit, CancelEdit, EndEdit, None }
    public enum XPCollectionChangedType { BeforeAdd, AfterAdd, BeforeRemove, AfterRemove }

    public class ObjectChangeEventArgs : EventArgs
    {
        public ObjectChangeEventArgs(Session session, object obj, ObjectChangeReason reason, string propertyName, object oldValue, object newValue)
        { Session = session; Object = obj; Reason = reason; PropertyName = propertyName; OldValue = oldValue; NewValue = newValue; }
        public Session Session { get; }
        public object Object { get; }
        public ObjectChangeReason Reason { get; }
        public string PropertyName { get; }
        public object OldValue { get; }
        public object NewValue { get; }
    }
    public delegate void ObjectChangeEventHandler(object sender, ObjectChangeEventArgs e);

    public class ObjectManipulationEventArgs : EventArgs
    {
        public ObjectManipulationEventArgs(Session session, object theObject) { Session = session; Object = theObject; }
        public Session Session { get; }
        public object Object { get; }
    }
    public delegate void ObjectManipulationEventHandler(object sender, ObjectManipulationEventArgs e);

    public class XPCollectionChangedEventArgs : EventArgs
    {
        public XPCollectionChangedEventArgs(XPCollectionChangedType type, object changedObject, int newIndex)
        { CollectionChangedType = type; ChangedObject = changedObject; NewIndex = newIndex; }
        public XPCollectionChangedType CollectionChangedType { get; }
        public object ChangedObject { get; }
        public int NewIndex { get; }
    }
    public delegate void XPCollectionChangedEventHandler(object sender, XPCollectionChangedEventArgs e);
    #endregion

    #region data layer
    public interface IDataLayer : IDisposable
    {
        IDbConnection Connection { get; }
        XPDictionary Dictionary { get; }
        AutoCreateOption AutoCreateOption { get; }
    }

    public partial class SimpleDataLayer : IDataLayer
    {
        public SimpleDataLayer(IDataStore provider) : this(null, provider) { }
        public SimpleDataLayer(XPDictionary dictionary, IDataStore provider)
        { Dictionary = dictionary ?? XPDictionary.Default; ConnectionProvider = provider; }
        public IDataStore ConnectionProvider { get; }
        public XPDictionary Dictionary { get; }
        public IDbConnection Connection => (ConnectionProvider as ConnectionProviderSql)?.Connection;
        public AutoCreateOption AutoCreateOption => ConnectionProvider.AutoCreateOption;
        internal readonly HashSet<Type> CheckedTypes = new HashSet<Type>();
        public void Dispose() => (ConnectionProvider as IDisposable)?.Dispose();
    }

    public static partial class XpoDefault
    {
        static Session session;
        public static IDataLayer DataLayer { get; set; }
        public static string ConnectionString { get; set; }
        public static Session Session { get => session ?? (session = new Session()); set => session = value; }

        public static IDataStore GetConnectionProvider(string connectionString, AutoCreateOption autoCreateOption)
        {
            var p = new ConnectionStringParser(connectionString);
            var provider = p.GetPartByName("XpoProvider");
            // Without an XpoProvider part, a Data Source that is :memory: or has a SQLite file
            // extension is taken as SQLite here, so Data Source=app.db3 opens app.db3; XPO does
            // not infer the provider from the file name.
            if (provider == "" && p.PartExists("Data Source") && p.GetPartByName("Data Source") is string ds
                && (ds == ":memory:" || new[] { ".db", ".db3", ".sqlite", ".sqlite3", ".s3db", ".sl3" }.Contains(Path.GetExtension(ds).ToLowerInvariant())))
                provider = SQLiteConnectionProvider.XpoProviderTypeString;
            if (provider.Equals(SQLiteConnectionProvider.XpoProviderTypeString, StringComparison.OrdinalIgnoreCase))
                return SQLiteConnectionProvider.CreateProviderFromString(connectionString, autoCreateOption);
            throw new UnableToOpenDatabaseException(connectionString, new NotSupportedException(
                "Only SQLite databases can be opened here (XpoProvider=SQLite;Data Source=file). Provider: '" + provider + "'."));
        }

        public static IDataStore GetConnectionProvider(IDbConnection connection, AutoCreateOption autoCreateOption)
        {
            if (connection is Mono.Data.Sqlite.SqliteConnection) return new SQLiteConnectionProvider(connection, autoCreateOption);
            throw new NotSupportedException("Only SQLite connections are supported here.");
        }

        public static IDataLayer GetDataLayer(string connectionString, AutoCreateOption autoCreateOption)
            => new DataLayerWrapperS18452(new SimpleDataLayer(GetConnectionProvider(connectionString, autoCreateOption)));
        public static IDataLayer GetDataLayer(IDbConnection connection, AutoCreateOption autoCreateOption)
            => new DataLayerWrapperS18452(new SimpleDataLayer(GetConnectionProvider(connection, autoCreateOption)));

        internal static IDataLayer GetDefaultLayer()
        {
            // With no ConnectionString, the default layer here is an in-memory SQLite database
            // that is lost when the process ends; XPO's default is an Access database file in the
            // application folder.
            if (DataLayer == null)
                DataLayer = GetDataLayer(string.IsNullOrEmpty(ConnectionString) ? "XpoProvider=SQLite;Data Source=:memory:" : ConnectionString, AutoCreateOption.DatabaseAndSchema);
            return DataLayer;
        }
    }
    #endregion

    #region session
    public partial class Session : Component
    {
        IDataLayer dataLayer;
        readonly Dictionary<XPClassInfo, Dictionary<object, XPBaseObject>> identity = new Dictionary<XPClassInfo, Dictionary<object, XPBaseObject>>();
        readonly List<XPBaseObject> newObjects = new List<XPBaseObject>();
        readonly HashSet<XPBaseObject> saving = new HashSet<XPBaseObject>();
        internal Type materializing;

        public Session() { }
        /// <summary>The session over XpoDefault's data layer.</summary>
        public static Session DefaultSession => XpoDefault.Session;
        public Session(IDataLayer layer) { SetLayer(layer); }

        void SetLayer(IDataLayer layer) => dataLayer = layer == null ? null : layer as DataLayerWrapperS18452 ?? new DataLayerWrapperS18452(layer);

        public IDataLayer DataLayer
        {
            get { if (dataLayer == null) SetLayer(XpoDefault.GetDefaultLayer()); return dataLayer; }
        }
        /// <summary>
        /// This is always the shared default dictionary here, even when the layer was built with
        /// another XPDictionary; XPO uses the data layer's dictionary.
        /// </summary>
        public XPDictionary Dictionary => XPDictionary.Default;
        public IDbConnection Connection => DataLayer.Connection;
        public string ConnectionString => Connection?.ConnectionString;
        public AutoCreateOption AutoCreateOption => DataLayer.AutoCreateOption;
        public LockingOption LockingOption { get; set; } = LockingOption.Optimistic;

        SimpleDataLayer Layer
        {
            get
            {
                IDataLayer l = DataLayer;
                while (l is DataLayerWrapperS18452 w) l = w.Nested;
                return l as SimpleDataLayer ?? throw new InvalidOperationException("The session's data layer has no SQL store.");
            }
        }
        internal ConnectionProviderSql Store => Layer.ConnectionProvider as ConnectionProviderSql ?? throw new InvalidOperationException("The session's data layer has no SQL store.");

        public event ObjectManipulationEventHandler ObjectLoading, ObjectLoaded, ObjectSaving, ObjectSaved, ObjectDeleting, ObjectDeleted;

        /// <summary>
        /// Does nothing here, so the connection stays open; in XPO, Disconnect releases the
        /// session's connection.
        /// </summary>
        public void Disconnect() { }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { identity.Clear(); newObjects.Clear(); }
            base.Dispose(disposing);
        }

        #region metadata, keys
        public XPClassInfo GetClassInfo(Type classType) => Dictionary.GetClassInfo(classType);
        public XPClassInfo GetClassInfo(object theObject) => Dictionary.GetClassInfo(theObject);

        public object GetKeyValue(object theObject) => theObject is XPBaseObject o ? o.ClassInfo.KeyProperty.GetValue(o) : null;

        static XPMemberInfo Key(XPClassInfo ci) => ci.KeyProperty ?? throw new KeyPropertyAbsentException(ci.ClassType);

        static object NormKey(XPClassInfo ci, object key)
        {
            if (key is XPBaseObject o) key = o.ClassInfo.KeyProperty.GetValue(o);
            if (key == null || key is DBNull) return null;
            return ValueHelper.ChangeType(key, Key(ci).MemberType);
        }

        Dictionary<object, XPBaseObject> Map(XPClassInfo ci)
        {
            if (!identity.TryGetValue(ci, out var m)) identity[ci] = m = new Dictionary<object, XPBaseObject>();
            return m;
        }

        internal void RegisterNew(XPBaseObject o) { lock (newObjects) newObjects.Add(o); }
        internal IEnumerable<XPBaseObject> NewObjectsOf(XPClassInfo ci)
        {
            lock (newObjects) return newObjects.Where(o => ci.ClassType.IsInstanceOfType(o) && !o.IsDeleted).ToList();
        }
        #endregion

        #region schema
        internal void EnsureSchema(XPClassInfo ci)
        {
            var layer = Layer;
            lock (layer.CheckedTypes)
            {
                if (layer.CheckedTypes.Contains(ci.ClassType)) return;
                if (!ci.IsPersistent) throw new InvalidOperationException("The class " + ci.FullName + " is not persistent.");
                Key(ci);
                if (layer.AutoCreateOption == AutoCreateOption.DatabaseAndSchema || layer.AutoCreateOption == AutoCreateOption.SchemaOnly)
                    Store.UpdateSchema(ci.Table);
                layer.CheckedTypes.Add(ci.ClassType);
            }
        }

        public void UpdateSchema(params Type[] types)
        {
            foreach (var t in types)
            {
                var ci = Dictionary.QueryClassInfo(t);
                if (ci != null && ci.IsPersistent) EnsureSchema(ci);
            }
        }
        #endregion

        #region loading
        static string Q(string n) => ConnectionProviderSql.Q(n);

        List<XPBaseObject> Select(XPClassInfo ci, string where, IEnumerable<KeyValuePair<string, object>> pars)
        {
            EnsureSchema(ci);
            var cols = ci.PersistentProperties.Where(m => !m.IsDelayed).ToList();
            var sql = "SELECT " + string.Join(", ", cols.Select(c => Q(c.MappingField))) + " FROM " + Q(ci.TableName) + (where == null ? "" : " WHERE " + where);
            var rows = Store.ExecuteQuery(sql, pars, out _);
            return rows.Select(r => Materialize(ci, cols, r)).ToList();
        }

        XPBaseObject Materialize(XPClassInfo ci, List<XPMemberInfo> cols, object[] row)
        {
            var keyIndex = cols.IndexOf(ci.KeyProperty);
            var key = NormKey(ci, row[keyIndex]);
            var map = Map(ci);
            if (map.TryGetValue(key, out var existing)) return existing;
            ObjectLoading?.Invoke(this, new ObjectManipulationEventArgs(this, null));
            materializing = ci.ClassType;
            XPBaseObject o;
            try { o = (XPBaseObject)ci.CreateNewObject(this); }
            finally { materializing = null; }
            map[key] = o;
            try
            {
                for (int i = 0; i < cols.Count; i++) o.SetStoredValue(cols[i], row[i]);
            }
            finally { o.EndLoading(); }
            ObjectLoaded?.Invoke(this, new ObjectManipulationEventArgs(this, o));
            return o;
        }

        internal object FromStorage(XPMemberInfo m, object raw)
        {
            if (raw is DBNull) raw = null;
            if (m.Converter != null) return m.Converter.ConvertFromStorageType(ValueHelper.ChangeType(raw, m.Converter.StorageType));
            if (m.ReferenceType != null) return raw == null ? null : GetObjectByKey(m.ReferenceType, raw);
            return ValueHelper.ChangeType(raw, m.MemberType);
        }

        internal object ToStorage(XPMemberInfo m, object value)
        {
            if (m.Converter != null) return m.Converter.ConvertToStorageType(value);
            if (value is XPBaseObject o) return o.ClassInfo.KeyProperty.GetValue(o);
            return value;
        }

        /// <summary>All stored objects of a class (persisted and loaded into this session), deleted ones left out.</summary>
        internal List<XPBaseObject> LoadAll(XPClassInfo ci) => Select(ci, null, null).Where(o => !o.IsDeleted).ToList();

        internal object LoadDelayed(XPBaseObject o, XPMemberInfo m)
        {
            var ci = o.ClassInfo;
            var raw = Store.ExecuteScalar("SELECT " + Q(m.MappingField) + " FROM " + Q(ci.TableName) + " WHERE " + Q(ci.KeyProperty.MappingField) + " = @k",
                new[] { new KeyValuePair<string, object>("@k", ToStorage(ci.KeyProperty, ci.KeyProperty.GetValue(o))) });
            return FromStorage(m, raw);
        }

        public object GetObjectByKey(XPClassInfo classInfo, object id)
        {
            var key = NormKey(classInfo, id);
            if (key == null) return null;
            if (Map(classInfo).TryGetValue(key, out var o)) return o.IsDeleted ? null : o;
            var found = Select(classInfo, Q(classInfo.KeyProperty.MappingField) + " = @k", new[] { new KeyValuePair<string, object>("@k", key) });
            return found.FirstOrDefault(x => !x.IsDeleted);
        }
        public T GetObjectByKey<T>(object id) => (T)GetObjectByKey(GetClassInfo(typeof(T)), id);

        /// <summary>
        /// Reads and materializes every row of the table, then tests the criteria in memory and
        /// returns the first match in row order; XPO sends the criteria to the database.
        /// </summary>
        public object FindObject(XPClassInfo classInfo, CriteriaOperator criteria)
            => LoadAll(classInfo).FirstOrDefault(o => o.Fit(criteria));
        public T FindObject<T>(CriteriaOperator criteria) => (T)FindObject(GetClassInfo(typeof(T)), criteria);

        public XPQuery<T> Query<T>() => new XPQuery<T>(this);

        public void Reload(object theObject)
        {
            if (!(theObject is XPBaseObject o) || o.isNew) return;
            var ci = o.ClassInfo;
            var cols = ci.PersistentProperties.Where(m => !m.IsDelayed).ToList();
            var rows = Store.ExecuteQuery("SELECT " + string.Join(", ", cols.Select(c => Q(c.MappingField))) + " FROM " + Q(ci.TableName)
                + " WHERE " + Q(ci.KeyProperty.MappingField) + " = @k", new[] { new KeyValuePair<string, object>("@k", ToStorage(ci.KeyProperty, ci.KeyProperty.GetValue(o))) }, out _);
            if (rows.Count == 0) return;
            o.BeginLoading();
            try { for (int i = 0; i < cols.Count; i++) o.SetStoredValue(cols[i], rows[0][i]); o.ClearDelayed(); }
            finally { o.EndLoading(); }
        }
        #endregion

        #region saving, deleting
        public virtual void Save(object theObject)
        {
            switch (theObject)
            {
                case null: return;
                case XPBaseObject o: SaveObject(o); return;
                case IEnumerable list: foreach (var x in list.Cast<object>().ToList()) Save(x); return;
            }
        }
        public void Save(ICollection objects) => Save((object)objects);

        public virtual void Delete(object theObject)
        {
            switch (theObject)
            {
                case null: return;
                case XPBaseObject o: DeleteObject(o, true); return;
                case IEnumerable list: foreach (var x in list.Cast<object>().ToList()) Delete(x); return;
            }
        }
        public void Delete(ICollection objects) => Delete((object)objects);

        internal void SaveObject(XPBaseObject o)
        {
            if (o.IsDeleted || saving.Contains(o)) return;
            o.Attach(this);
            if (o.Session != this) { o.Session.SaveObject(o); return; }
            saving.Add(o);
            try
            {
                // Referenced objects that are new are stored first, so their keys exist.
                foreach (var m in o.ClassInfo.PersistentProperties.Where(m => m.ReferenceType != null))
                    if (m.GetValue(o) is XPBaseObject r && r.isNew && !r.IsDeleted) r.Session.SaveObject(r);
                o.isSaving = true;
                ObjectSaving?.Invoke(this, new ObjectManipulationEventArgs(this, o));
                o.CallOnSaving();
                bool added = o.isNew;
                WriteObject(o);
                // a new object is stored with its aggregated objects (a copy made with its details is saved by saving the copy); later
                // saves leave them to their own rows, as the grid's new-item row adds its object before anything is typed
                if (added) foreach (var m in o.ClassInfo.CollectionProperties.Where(m => m.IsAggregated))
                    if (m.GetValue(o) is XPBaseCollection children) foreach (var c in children.OfType<XPBaseObject>().ToList()) SaveObject(c);
                o.CallOnSaved();
                ObjectSaved?.Invoke(this, new ObjectManipulationEventArgs(this, o));
            }
            finally { o.isSaving = false; saving.Remove(o); }
        }

        void WriteObject(XPBaseObject o)
        {
            var ci = o.ClassInfo;
            EnsureSchema(ci);
            var key = Key(ci);
            var pars = new List<KeyValuePair<string, object>>();
            string P(object v) { var n = "@p" + pars.Count; pars.Add(new KeyValuePair<string, object>(n, v)); return n; }
            var lockField = ci.OptimisticLockField;
            if (o.isNew)
            {
                if (key.IsAutoGenerate && key.MemberType == typeof(Guid) && Guid.Empty.Equals(key.GetValue(o))) o.SetKeySilently(Guid.NewGuid());
                bool identityKey = key.IsAutoGenerate && key.MemberType != typeof(Guid);
                var cols = ci.PersistentProperties.Where(m => !(identityKey && m == key) && m != lockField).ToList();
                var names = cols.Select(c => Q(c.MappingField)).ToList();
                var values = cols.Select(c => P(ToStorage(c, c.GetValue(o)))).ToList();
                if (lockField != null) { names.Add(Q(lockField.MappingField)); values.Add(P(0)); }
                Store.ExecuteNonQuery("INSERT INTO " + Q(ci.TableName) + " (" + string.Join(", ", names) + ") VALUES (" + string.Join(", ", values) + ")", pars);
                if (identityKey) o.SetKeySilently(ValueHelper.ChangeType(Store.LastIdentity(), key.MemberType));
                if (lockField != null) o.lockValue = 0;
                o.isNew = false;
                lock (newObjects) newObjects.Remove(o);
                Map(ci)[NormKey(ci, key.GetValue(o))] = o;
            }
            else
            {
                var cols = ci.PersistentProperties.Where(m => m != key && m != lockField && (!m.IsDelayed || o.HasDelayedValue(m.Name))).ToList();
                var sets = cols.Select(c => Q(c.MappingField) + " = " + P(ToStorage(c, c.GetValue(o)))).ToList();
                bool check = lockField != null && LockingOption != LockingOption.None;
                if (lockField != null) sets.Add(Q(lockField.MappingField) + " = " + P((o.lockValue ?? 0) + 1));
                var where = Q(key.MappingField) + " = " + P(ToStorage(key, key.GetValue(o)));
                if (check) where += " AND (" + Q(lockField.MappingField) + " = " + P(o.lockValue ?? 0) + " OR " + Q(lockField.MappingField) + " IS NULL)";
                int n = Store.ExecuteNonQuery("UPDATE " + Q(ci.TableName) + " SET " + string.Join(", ", sets) + " WHERE " + where, pars);
                if (n == 0 && check) throw new LockingException();
                if (lockField != null) o.lockValue = (o.lockValue ?? 0) + 1;
            }
            o.SetState(4);
        }

        internal virtual void DeleteObject(XPBaseObject o, bool immediate)
        {
            if (o.IsDeleted) return;
            if (o.Session != this) { o.Session.DeleteObject(o, immediate); return; }
            ObjectDeleting?.Invoke(this, new ObjectManipulationEventArgs(this, o));
            o.CallOnDeleting();
            foreach (var m in o.ClassInfo.CollectionProperties.Where(m => m.IsAggregated))
                if (m.GetValue(o) is XPBaseCollection children)
                    foreach (var child in children.Cast<object>().ToList()) if (child is XPBaseObject c) DeleteObject(c, immediate);
            o.isDeleted = true;
            o.SetState(3);
            if (immediate) DeleteRow(o);
            o.CallOnDeleted();
            ObjectDeleted?.Invoke(this, new ObjectManipulationEventArgs(this, o));
        }

        internal void DeleteRow(XPBaseObject o)
        {
            var ci = o.ClassInfo;
            lock (newObjects) newObjects.Remove(o);
            if (o.isNew) return;
            EnsureSchema(ci);
            var key = Key(ci);
            Store.ExecuteNonQuery("DELETE FROM " + Q(ci.TableName) + " WHERE " + Q(key.MappingField) + " = @k",
                new[] { new KeyValuePair<string, object>("@k", ToStorage(key, key.GetValue(o))) });
            Map(ci).Remove(NormKey(ci, key.GetValue(o)));
        }

        internal virtual void ObjectChanged(XPBaseObject o, string propertyName) { }
        #endregion

        #region raw SQL
        static IEnumerable<KeyValuePair<string, object>> Pars(string[] names, IList values)
        {
            var r = new List<KeyValuePair<string, object>>();
            if (values == null) return r;
            for (int i = 0; i < values.Count; i++)
            {
                var v = values[i];
                string name = names != null && i < names.Length ? names[i] : (v as OperandParameter)?.ParameterName ?? "P" + i;
                if (v is OperandValue ov) v = ov.Value;
                r.Add(new KeyValuePair<string, object>(name, v));
            }
            return r;
        }

        static SelectedData Result(List<object[]> rows)
            => new SelectedData(new SelectStatementResult(rows.Select(r => new SelectStatementResultRow(r)).ToArray()));

        public SelectedData ExecuteQuery(string sql) => ExecuteQuery(sql, (QueryParameterCollection)null);
        public SelectedData ExecuteQuery(string sql, QueryParameterCollection parameters) => Result(Store.ExecuteQuery(sql, Pars(null, parameters), out _));
        public SelectedData ExecuteQuery(string sql, string[] parameterNames, object[] parameterValues) => Result(Store.ExecuteQuery(sql, Pars(parameterNames, parameterValues), out _));

        public SelectedData ExecuteQueryWithMetadata(string sql, string[] parameterNames, object[] parameterValues) => WithMeta(sql, Pars(parameterNames, parameterValues));
        SelectedData WithMeta(string sql, IEnumerable<KeyValuePair<string, object>> pars)
        {
            var rows = Store.ExecuteQuery(sql, pars, out var columns);
            return new SelectedData(Result(columns).ResultSet[0], Result(rows).ResultSet[0]);
        }

        public int ExecuteNonQuery(string sql) => Store.ExecuteNonQuery(sql);
        public int ExecuteNonQuery(string sql, string[] parameterNames, QueryParameterCollection parameters) => Store.ExecuteNonQuery(sql, Pars(parameterNames, parameters));

        public object ExecuteScalar(string sql, QueryParameterCollection parameters) => Store.ExecuteScalar(sql, Pars(null, parameters));
        #endregion
    }

    /// <summary>Keeps changes and deletions until CommitChanges writes them in one transaction.</summary>
    public partial class UnitOfWork : Session
    {
        readonly List<XPBaseObject> toSave = new List<XPBaseObject>();
        readonly List<XPBaseObject> toDelete = new List<XPBaseObject>();

        public UnitOfWork(IDataLayer layer) : base(layer) { }

        void Mark(XPBaseObject o) { lock (toSave) if (!toSave.Contains(o)) toSave.Add(o); }

        public override void Save(object theObject)
        {
            switch (theObject)
            {
                case null: return;
                case XPBaseObject o: if (!o.IsDeleted) Mark(o); return;
                case IEnumerable list: foreach (var x in list.Cast<object>().ToList()) Save(x); return;
            }
        }

        internal override void DeleteObject(XPBaseObject o, bool immediate)
        {
            if (o.IsDeleted) return;
            base.DeleteObject(o, false);
            lock (toSave) { toSave.Remove(o); toDelete.Add(o); }
        }

        internal override void ObjectChanged(XPBaseObject o, string propertyName)
        {
            var m = o.ClassInfo.FindMember(propertyName);
            if (m == null || m.IsPersistent) Mark(o);
        }

        public void CommitChanges()
        {
            var store = Store;
            lock (store.SyncRoot)
            {
                var pending = NewPending();
                if (store.Connection.State != ConnectionState.Open) store.Connection.Open();
                var tr = store.Connection.BeginTransaction();
                store.Transaction = tr;
                try
                {
                    foreach (var o in pending) SaveObject(o);
                    foreach (var o in toDelete.ToList()) DeleteRow(o);
                    tr.Commit();
                    lock (toSave) { toSave.Clear(); toDelete.Clear(); }
                }
                catch { tr.Rollback(); throw; }
                finally { store.Transaction = null; tr.Dispose(); }
            }
        }

        List<XPBaseObject> NewPending()
        {
            lock (toSave)
            {
                var list = new List<XPBaseObject>(toSave);
                foreach (var ci in list.Select(o => o.ClassInfo).Distinct().ToList())
                    foreach (var n in NewObjectsOf(ci)) if (!list.Contains(n)) list.Add(n);
                return list.Where(o => !o.IsDeleted).ToList();
            }
        }
    }
    #endregion

    #region persistent objects
    public interface IXPSimpleObject
    {
        Session Session { get; }
        XPClassInfo ClassInfo { get; }
    }

    public abstract partial class PersistentBase : IXPSimpleObject
    {
        public abstract Session Session { get; }
        public abstract XPClassInfo ClassInfo { get; }
    }

    public abstract partial class XPBaseObject : PersistentBase, INotifyPropertyChanged, IEditableObject
    {
        // Read by name through reflection (ExtensionsXPBaseObject.GetState): 0 created, 1 changed,
        // 3 deleted, 4 saved, 5 loaded.
        private int _state;
        Session session;
        readonly XPClassInfo classInfo;
        bool isLoading;
        internal bool isNew, isSaving, isDeleted;
        internal int? lockValue;
        readonly Dictionary<string, object> values = new Dictionary<string, object>();
        Dictionary<string, XPBaseCollection> collections;

        static XPBaseObject()
        {
            CriteriaHelper.IsPersistent = v => v is XPBaseObject;
            CriteriaHelper.KeyOf = v => v is XPBaseObject o ? o.ClassInfo.KeyProperty?.GetValue(o) : v;
        }

        /// <summary>
        /// The object gets no session here and is not registered as new until Save, Delete or a
        /// collection getter attaches it to XpoDefault.Session; XPO binds such an object to the
        /// default session at construction.
        /// </summary>
        protected XPBaseObject() : this(null, null) { }
        protected XPBaseObject(Session session) : this(session, null) { }
        protected XPBaseObject(Session session, XPClassInfo classInfo)
        {
            this.session = session;
            this.classInfo = classInfo ?? XPDictionary.Default.GetClassInfo(GetType());
            if (session != null && session.materializing == GetType())
            {
                session.materializing = null;
                isLoading = true;
            }
            else
            {
                isNew = true;
                session?.RegisterNew(this);
                AfterConstruction();
            }
        }

        public virtual void AfterConstruction() { }

        public override Session Session => session;
        public override XPClassInfo ClassInfo => classInfo;
        public object This => this;
        public bool IsLoading => isLoading;
        public bool IsSaving => isSaving;
        public bool IsDeleted => isDeleted;
        /// <summary>
        /// Always false here; XPO reports true once the object's session has been disposed.
        /// </summary>
        public bool IsInvalidated => false;

        public event ObjectChangeEventHandler Changed;
        public event PropertyChangedEventHandler PropertyChanged;

        Session AttachedSession => session ?? (session = XpoDefault.Session).Also(s => s.RegisterNew(this));

        public virtual void Save() => AttachedSession.Save(this);
        public virtual void Delete() => AttachedSession.Delete(this);
        public virtual void Reload() => session?.Reload(this);

        internal void SetState(int state) => _state = state;
        internal void Attach(Session s) { if (session == null) { session = s; s.RegisterNew(this); } }
        internal void BeginLoading() => isLoading = true;
        internal void EndLoading()
        {
            isLoading = false;
            _state = 5;
            OnLoaded();
        }
        internal void SetStoredValue(XPMemberInfo m, object raw)
        {
            var v = session.FromStorage(m, raw);
            if (m is ServiceField) m.SetValue(this, v);
            else if (!m.IsReadOnly) m.SetValue(this, v);
        }
        internal void SetKeySilently(object key)
        {
            bool was = isLoading;
            isLoading = true;
            try { ClassInfo.KeyProperty.SetValue(this, key); } finally { isLoading = was; }
        }
        internal void CallOnSaving() => OnSaving();
        internal void CallOnSaved() => OnSaved();
        internal void CallOnDeleting() => OnDeleting();
        internal void CallOnDeleted() => OnDeleted();
        internal bool Fit(CriteriaOperator criteria) => CriteriaOperator.Fit(criteria, Resolve);

        /// <summary>Value of a member path ("Name", "Group.Name", "This") for criteria and sorting.</summary>
        internal object Resolve(string path)
        {
            object current = this;
            foreach (var part in path.Trim('[', ']').Split('.'))
            {
                if (current == null) return null;
                if (part == "This") continue;
                if (current is XPBaseObject o)
                {
                    var m = o.ClassInfo.FindMember(part);
                    if (m != null) { current = m.GetValue(o); continue; }
                }
                var p = current.GetType().GetProperty(part, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
                if (p == null) throw new InvalidPropertyPathException(path);
                current = p.GetValue(current, null);
            }
            return current;
        }

        protected virtual void OnSaving() { }
        protected virtual void OnSaved() { }
        protected virtual void OnDeleting() { }
        protected virtual void OnDeleted() { }
        protected virtual void OnLoaded() { }

        protected virtual void OnChanged(string propertyName, object oldValue, object newValue)
        {
            if (isLoading) return;
            _state = 1;
            session?.ObjectChanged(this, propertyName);
            // Moving an object between association lists keeps loaded lists in step.
            var m = string.IsNullOrEmpty(propertyName) ? null : ClassInfo.FindMember(propertyName);
            if (m != null && m.IsAssociation && !m.IsCollection)
            {
                var list = m.GetAssociatedMember();
                if (list != null)
                {
                    (oldValue as XPBaseObject)?.LoadedCollection(list.Name)?.BaseRemoveSilently(this);
                    (newValue as XPBaseObject)?.LoadedCollection(list.Name)?.BaseAddSilently(this);
                }
            }
            Changed?.Invoke(this, new ObjectChangeEventArgs(session, this, ObjectChangeReason.PropertyChanged, propertyName, oldValue, newValue));
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
        protected void OnChanged(string propertyName) => OnChanged(propertyName, null, null);

        protected bool SetPropertyValue<T>(string propertyName, ref T propertyValueHolder, T newValue)
        {
            if (Equals(propertyValueHolder, newValue)) return false;
            var old = propertyValueHolder;
            propertyValueHolder = newValue;
            OnChanged(propertyName, old, newValue);
            return true;
        }
        protected object GetPropertyValue(string propertyName) => values.TryGetValue(propertyName, out var v) ? v : null;

        internal bool HasDelayedValue(string name) => values.ContainsKey(name);
        internal void ClearDelayed()
        {
            foreach (var m in ClassInfo.PersistentProperties.Where(m => m.IsDelayed)) values.Remove(m.Name);
        }

        /// <summary>Delayed members are read from the database on first access.</summary>
        protected object GetDelayedPropertyValue(string propertyName)
        {
            if (values.TryGetValue(propertyName, out var v)) return v;
            var m = ClassInfo.FindMember(propertyName);
            if (isNew || isLoading || session == null || m == null || !m.IsPersistent) return null;
            v = session.LoadDelayed(this, m);
            values[propertyName] = v;
            return v;
        }
        protected T GetDelayedPropertyValue<T>(string propertyName) => GetDelayedPropertyValue(propertyName) is T t ? t : default(T);
        protected bool SetDelayedPropertyValue(string propertyName, object value)
        {
            object old = isLoading || isNew ? GetPropertyValue(propertyName) : GetDelayedPropertyValue(propertyName);
            if (values.ContainsKey(propertyName) && Equals(old, value)) return false;
            values[propertyName] = value;
            OnChanged(propertyName, old, value);
            return true;
        }

        public object GetMemberValue(string propertyName)
        {
            var m = ClassInfo.FindMember(propertyName);
            if (m != null) return m.GetValue(this);
            return Resolve(propertyName);
        }
        public void SetMemberValue(string propertyName, object newValue) => ClassInfo.GetMember(propertyName).SetValue(this, newValue);

        internal XPBaseCollection LoadedCollection(string propertyName)
            => collections != null && collections.TryGetValue(propertyName, out var c) ? c : null;

        protected XPCollection<T> GetCollection<T>(string propertyName) where T : class
        {
            if (collections == null) collections = new Dictionary<string, XPBaseCollection>();
            if (collections.TryGetValue(propertyName, out var c)) return (XPCollection<T>)c;
            var coll = new XPCollection<T>(AttachedSession, this, ClassInfo.GetMember(propertyName));
            collections[propertyName] = coll;
            return coll;
        }

        protected virtual void BeginEdit() { }
        /// <summary>In a Session (not a UnitOfWork) a new or changed object is saved when its edit ends (a grid row is posted).</summary>
        protected virtual void EndEdit() { if (session != null && !(session is UnitOfWork) && !isDeleted && (isNew || _state == 1)) Save(); }
        protected virtual void CancelEdit() { }
        void IEditableObject.BeginEdit() => BeginEdit();
        void IEditableObject.EndEdit() => EndEdit();
        void IEditableObject.CancelEdit() => CancelEdit();
    }

    internal static class ObjectExtensions
    {
        public static T Also<T>(this T value, Action<T> action) { action(value); return value; }
    }
    #endregion

    #region collections
    public class SortProperty
    {
        public SortProperty(string propertyName, SortingDirection direction) : this(new OperandProperty(propertyName), direction) { }
        public SortProperty(CriteriaOperator property, SortingDirection direction) { Property = property; Direction = direction; }
        public CriteriaOperator Property { get; set; }
        public string PropertyName
        {
            get => (Property as OperandProperty)?.PropertyName ?? Property?.ToString();
            set => Property = new OperandProperty(value);
        }
        public SortingDirection Direction { get; set; }
    }

    public class SortingCollection : System.Collections.ObjectModel.Collection<SortProperty>
    {
        internal Action Changed;
        public SortingCollection() { }
        public SortingCollection(params SortProperty[] sortProperties) { foreach (var s in sortProperties) Add(s); }
        protected override void InsertItem(int index, SortProperty item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void SetItem(int index, SortProperty item) { base.SetItem(index, item); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    /// <summary>Objects of one class, loaded from the session's database (criteria applied on the loaded objects).</summary>
    public abstract partial class XPBaseCollection : Component, IBindingList, ITypedList
    {
        Session session;
        XPClassInfo classInfo;
        CriteriaOperator criteria, filter;
        SortingCollection sorting;
        List<object> items = new List<object>();
        List<object> view;
        bool loaded;
        // A collection over another collection's objects.
        XPBaseCollection source;
        // An association list: the owner and the reference member of the elements that points to it.
        XPBaseObject owner;
        XPMemberInfo ownerReference;

        protected XPBaseCollection() { }
        protected XPBaseCollection(Session session, XPClassInfo classInfo) { this.session = session; this.classInfo = classInfo; }
        protected XPBaseCollection(XPBaseCollection source, CriteriaOperator criteria)
        { this.source = source; session = source.Session; classInfo = source.GetObjectClassInfo(); this.criteria = criteria; }
        protected XPBaseCollection(Session session, XPClassInfo classInfo, object owner, XPMemberInfo collectionMember)
        {
            this.session = session; this.classInfo = classInfo; this.owner = owner as XPBaseObject;
            ownerReference = collectionMember?.GetAssociatedMember()
                ?? classInfo.Members.FirstOrDefault(m => m.ReferenceType != null && m.ReferenceType.ClassType.IsInstanceOfType(owner));
        }

        public Session Session
        {
            get => session ?? (session = XpoDefault.Session);
            set { session = value; Invalidate(); }
        }
        protected void SetClassInfo(XPClassInfo ci) { classInfo = ci; Invalidate(); }
        public XPClassInfo GetObjectClassInfo() => classInfo;
        public CriteriaOperator Criteria { get => criteria; set { criteria = value; Invalidate(); } }
        public string CriteriaString { get => criteria?.ToString(); set => Criteria = CriteriaOperator.Parse(value); }
        public CriteriaOperator Filter { get => filter; set { filter = value; view = null; Reset(); } }
        public SortingCollection Sorting
        {
            get { if (sorting == null) Sorting = new SortingCollection(); return sorting; }
            set { sorting = value; if (sorting != null) sorting.Changed = () => { view = null; Reset(); }; view = null; Reset(); }
        }
        public bool DeleteObjectOnRemove { get; set; }
        public bool IsLoaded => loaded;

        public event XPCollectionChangedEventHandler CollectionChanged;
        public event ListChangedEventHandler ListChanged;

        void Invalidate() { if (loaded) { loaded = false; items.Clear(); view = null; Reset(); } }
        void Reset() => ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.Reset, -1));

        public void Load()
        {
            if (loaded || classInfo == null) return;
            loaded = true;
            IEnumerable<object> candidates;
            if (source != null) candidates = source.Cast<object>();
            else
            {
                var s = Session;
                // Each Load reads every row of the class's table and filters in memory, so
                // Criteria only narrows what is kept; XPO sends the criteria to the database as a
                // WHERE clause.
                var all = s.LoadAll(classInfo).Cast<object>();
                if (owner != null) all = all.Concat(s.NewObjectsOf(classInfo));
                candidates = all;
                s.ObjectDeleted -= OnObjectDeleted;
                s.ObjectDeleted += OnObjectDeleted;
            }
            foreach (var o in items.ToList()) Unhook(o);
            items = candidates.Where(o => !(o is XPBaseObject x && x.IsDeleted) && FitsOwner(o) && FitCriteria(o, criteria)).Distinct().ToList();
            foreach (var o in items) Hook(o);
            view = null;
            Reset();
        }
        public void Reload()
        {
            loaded = false;
            source?.Reload();
            Load();
        }

        bool FitsOwner(object o) => owner == null || ownerReference == null || ReferenceEquals(ownerReference.GetValue(o), owner);
        static bool FitCriteria(object o, CriteriaOperator c) => ReferenceEquals(c, null) || (o is XPBaseObject x ? x.Fit(c) : CriteriaOperator.Fit(c, p => TypeDescriptor.GetProperties(o).Find(p, true)?.GetValue(o)));

        void OnObjectDeleted(object sender, ObjectManipulationEventArgs e) => BaseRemoveSilently(e.Object);

        void Hook(object o) { if (o is XPBaseObject x) { x.Changed -= ItemChanged; x.Changed += ItemChanged; } }
        void Unhook(object o) { if (o is XPBaseObject x) x.Changed -= ItemChanged; }
        void ItemChanged(object sender, ObjectChangeEventArgs e)
        {
            int i = View.IndexOf(sender);
            if (i >= 0) ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemChanged, i));
        }

        internal static IEnumerable<object> Sort(IEnumerable<object> objects, SortingCollection sorting)
        {
            if (sorting == null || sorting.Count == 0) return objects;
            var list = objects.ToList();
            var keys = list.ToDictionary(o => o, o => sorting.Select(s => Value(o, s.Property)).ToArray());
            list.Sort((a, b) =>
            {
                for (int i = 0; i < sorting.Count; i++)
                {
                    object x = keys[a][i], y = keys[b][i];
                    int c = x == null ? (y == null ? 0 : -1) : y == null ? 1 : CriteriaHelper.Compare(x, y) ?? 0;
                    if (c != 0) return sorting[i].Direction == SortingDirection.Descending ? -c : c;
                }
                return 0;
            });
            return list;
        }
        static object Value(object o, CriteriaOperator property)
        {
            if (o is XPBaseObject x)
                return property is OperandProperty p ? x.Resolve(p.PropertyName) : property?.Eval(x.Resolve);
            return property?.Eval(n => TypeDescriptor.GetProperties(o).Find(n, true)?.GetValue(o));
        }

        List<object> View
        {
            get
            {
                Load();
                if (view == null) view = Sort(items.Where(o => FitCriteria(o, filter)), sorting).ToList();
                return view;
            }
        }

        public int Count => View.Count;
        public object this[int index] => View[index];
        public IEnumerator GetEnumerator() => Snapshot().GetEnumerator();
        internal List<object> Snapshot() => new List<object>(View);
        public int BaseIndexOf(object theObject) => View.IndexOf(theObject);

        public virtual int BaseAdd(object newObject)
        {
            Load();
            if (items.Contains(newObject)) return View.IndexOf(newObject);
            CollectionChanged?.Invoke(this, new XPCollectionChangedEventArgs(XPCollectionChangedType.BeforeAdd, newObject, -1));
            items.Add(newObject);
            Hook(newObject);
            view = null;
            if (owner != null && ownerReference != null && !ReferenceEquals(ownerReference.GetValue(newObject), owner)) ownerReference.SetValue(newObject, owner);
            int index = View.IndexOf(newObject);
            CollectionChanged?.Invoke(this, new XPCollectionChangedEventArgs(XPCollectionChangedType.AfterAdd, newObject, index));
            view = null;
            index = View.IndexOf(newObject);
            ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemAdded, index));
            return index;
        }

        public virtual bool BaseRemove(object theObject)
        {
            Load();
            int index = View.IndexOf(theObject);
            if (!items.Contains(theObject)) return false;
            CollectionChanged?.Invoke(this, new XPCollectionChangedEventArgs(XPCollectionChangedType.BeforeRemove, theObject, index));
            items.Remove(theObject);
            Unhook(theObject);
            view = null;
            if (DeleteObjectOnRemove && theObject is XPBaseObject x) x.Delete();
            else if (owner != null && ownerReference != null && ReferenceEquals(ownerReference.GetValue(theObject), owner)) ownerReference.SetValue(theObject, null);
            CollectionChanged?.Invoke(this, new XPCollectionChangedEventArgs(XPCollectionChangedType.AfterRemove, theObject, index));
            if (index >= 0) ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemDeleted, index));
            return true;
        }

        internal void BaseAddSilently(object o)
        {
            if (!loaded || items.Contains(o)) return;
            items.Add(o); Hook(o); view = null;
            ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemAdded, View.IndexOf(o)));
        }
        internal void BaseRemoveSilently(object o)
        {
            if (!loaded || !items.Contains(o)) return;
            int index = View.IndexOf(o);
            items.Remove(o); Unhook(o); view = null;
            if (index >= 0) ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemDeleted, index));
        }

        public virtual object AddNew()
        {
            var o = classInfo.CreateNewObject(Session);
            BaseAdd(o);
            return o;
        }

        #region IList / IBindingList / ITypedList
        int IList.Add(object value) => BaseAdd(value);
        void IList.Clear() { foreach (var o in items.ToList()) BaseRemove(o); }
        bool IList.Contains(object value) => View.Contains(value);
        int IList.IndexOf(object value) => View.IndexOf(value);
        void IList.Insert(int index, object value) => BaseAdd(value);
        void IList.Remove(object value) => BaseRemove(value);
        void IList.RemoveAt(int index) => BaseRemove(View[index]);
        bool IList.IsFixedSize => false;
        bool IList.IsReadOnly => false;
        object IList.this[int index] { get => View[index]; set => throw new NotSupportedException(); }
        void ICollection.CopyTo(Array array, int index) => ((ICollection)View).CopyTo(array, index);
        bool ICollection.IsSynchronized => false;
        object ICollection.SyncRoot => this;

        bool IBindingList.AllowNew => true;
        bool IBindingList.AllowEdit => true;
        bool IBindingList.AllowRemove => true;
        bool IBindingList.SupportsChangeNotification => true;
        bool IBindingList.SupportsSearching => false;
        bool IBindingList.SupportsSorting => true;
        bool IBindingList.IsSorted => sorting != null && sorting.Count > 0;
        PropertyDescriptor IBindingList.SortProperty => sorting != null && sorting.Count > 0 ? TypeDescriptor.GetProperties(classInfo.ClassType).Find(sorting[0].PropertyName, false) : null;
        ListSortDirection IBindingList.SortDirection => sorting != null && sorting.Count > 0 && sorting[0].Direction == SortingDirection.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending;
        void IBindingList.ApplySort(PropertyDescriptor property, ListSortDirection direction)
            => Sorting = new SortingCollection(new SortProperty(property.Name, direction == ListSortDirection.Descending ? SortingDirection.Descending : SortingDirection.Ascending));
        void IBindingList.RemoveSort() => Sorting = new SortingCollection();
        void IBindingList.AddIndex(PropertyDescriptor property) { }
        void IBindingList.RemoveIndex(PropertyDescriptor property) { }
        int IBindingList.Find(PropertyDescriptor property, object key) => View.FindIndex(o => CriteriaHelper.AreEqual(property.GetValue(o), key));

        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors)
            => classInfo == null ? new PropertyDescriptorCollection(null) : TypeDescriptor.GetProperties(classInfo.ClassType);
        public string GetListName(PropertyDescriptor[] listAccessors) => classInfo?.ClassType.Name ?? "";
        #endregion
    }

    public partial class XPCollection : XPBaseCollection
    {
        public XPCollection(IContainer container) { container?.Add(this); }
        public XPCollection(Type objType) : base(null, XPDictionary.Default.GetClassInfo(objType)) { }
        public XPCollection(Type objType, CriteriaOperator theCriteria, params SortProperty[] sortProperties) : this(objType)
        { Criteria = theCriteria; foreach (var s in sortProperties) Sorting.Add(s); }
        public XPCollection(Session session, XPClassInfo objInfo) : base(session, objInfo) { }

        public Type ObjectType
        {
            get => GetObjectClassInfo()?.ClassType;
            set => SetClassInfo(value == null ? null : XPDictionary.Default.GetClassInfo(value));
        }

        public int Add(object newObject) => BaseAdd(newObject);
        public void Remove(object theObject) => BaseRemove(theObject);
    }

    public partial class XPCollection<T> : XPBaseCollection, IList<T>
    {
        public XPCollection() : this(XpoDefault.Session) { }
        public XPCollection(Session session) : base(session, XPDictionary.Default.GetClassInfo(typeof(T))) { }
        public XPCollection(Session session, CriteriaOperator theCriteria, params SortProperty[] sortProperties) : this(session)
        { Criteria = theCriteria; foreach (var s in sortProperties) Sorting.Add(s); }
        public XPCollection(XPBaseCollection originalCollection, CriteriaOperator filter) : base(originalCollection, filter) { }
        public XPCollection(Session session, object theOwner, XPMemberInfo refProperty)
            : base(session, XPDictionary.Default.GetClassInfo(typeof(T)), theOwner, refProperty) { }

        public new T this[int index] => (T)base[index];
        public new IEnumerator<T> GetEnumerator() => Snapshot().Cast<T>().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => base.GetEnumerator();
        public void Add(T newObject) => BaseAdd(newObject);
        public bool Remove(T theObject) => BaseRemove(theObject);
        public int IndexOf(T theObject) => BaseIndexOf(theObject);
        public bool Contains(T theObject) => BaseIndexOf(theObject) >= 0;
        public void AddRange(IEnumerable<T> objects) { foreach (var o in objects) Add(o); }

        T IList<T>.this[int index] { get => this[index]; set => throw new NotSupportedException(); }
        void IList<T>.Insert(int index, T item) => Add(item);
        void IList<T>.RemoveAt(int index) => Remove(this[index]);
        void ICollection<T>.Clear() { foreach (T o in Snapshot()) Remove(o); }
        void ICollection<T>.CopyTo(T[] array, int arrayIndex) => Snapshot().Cast<T>().ToList().CopyTo(array, arrayIndex);
        bool ICollection<T>.IsReadOnly => false;
        int ICollection<T>.Count => Count;
    }

    /// <summary>LINQ over the stored objects of T (evaluated on the loaded objects).</summary>
    public partial class XPQuery<T> : IOrderedQueryable<T>
    {
        readonly Session session;
        readonly EnumerableQuery<T> query;

        public XPQuery(Session session)
        {
            this.session = session;
            query = new EnumerableQuery<T>(new Loader(this));
        }
        public XPQuery(IDataLayer dataLayer) : this(new Session(dataLayer)) { }

        public Session Session => session;
        sealed class Loader : IEnumerable<T>
        {
            readonly XPQuery<T> q;
            public Loader(XPQuery<T> q) { this.q = q; }
            /// <summary>
            /// Every enumeration reloads the whole table through LoadAll, and operators such as
            /// Where or OrderBy run as LINQ to Objects on the result; XPO translates them into SQL.
            /// </summary>
            public IEnumerator<T> GetEnumerator() => q.session.LoadAll(q.session.GetClassInfo(typeof(T))).Cast<T>().GetEnumerator();
            IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
        }

        public Type ElementType => typeof(T);
        public Expression Expression => ((IQueryable)query).Expression;
        public IQueryProvider Provider => query;
        public IEnumerator<T> GetEnumerator() => new Loader(this).GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    #endregion
}

// Data sources of reports (DorraLor.Reports reads an XPObjectSource's properties and current record; the report
// toolbox offers an XpoDataSource).
namespace DevExpress.Xpo
{
    public partial class XPObjectSourceProperty
    {
        public string Name { get; set; }
        public Type PropertyType { get; set; }
    }
    // The values of one object, in the order of the source's Properties.
    public partial class XPObjectSourceRecord : List<object> { }
    public partial class XPObjectSource : Component
    {
        public string Name { get; set; }
        public List<XPObjectSourceProperty> Properties { get; } = new List<XPObjectSourceProperty>();
    }
    public partial class XpoDataSource : Component
    {
        public string Name { get; set; }
        public Session Session { get; set; }
        public Type ObjectType { get; set; }
    }
}

// "Reference!" binding paths (DorraLor.WinForms FktDataBinding binds a reference property as "Name!"): an object's
// instance descriptors add, for each property that holds a persistent object, a hidden property
// "Name!" with the same value.
namespace DevExpress.Xpo
{
    [TypeDescriptionProvider(typeof(XPBaseObjectTypeDescriptionProvider))]
    public abstract partial class XPBaseObject { }

    internal sealed class XPBaseObjectTypeDescriptionProvider : TypeDescriptionProvider
    {
        public XPBaseObjectTypeDescriptionProvider() : base(TypeDescriptor.GetProvider(typeof(object))) { }
        public override ICustomTypeDescriptor GetTypeDescriptor(Type objectType, object instance)
        {
            var d = base.GetTypeDescriptor(objectType, instance);
            return instance == null ? d : new ReferenceDescriptor(d);
        }

        sealed class ReferenceDescriptor : CustomTypeDescriptor
        {
            public ReferenceDescriptor(ICustomTypeDescriptor parent) : base(parent) { }
            public override PropertyDescriptorCollection GetProperties() => WithReferences(base.GetProperties());
            public override PropertyDescriptorCollection GetProperties(Attribute[] attributes)
                => attributes == null || attributes.Length == 0 ? WithReferences(base.GetProperties(attributes)) : base.GetProperties(attributes);
            static PropertyDescriptorCollection WithReferences(PropertyDescriptorCollection props)
            {
                var refs = props.Cast<PropertyDescriptor>().Where(p => typeof(XPBaseObject).IsAssignableFrom(p.PropertyType)).ToList();
                if (refs.Count == 0) return props;
                return new PropertyDescriptorCollection(props.Cast<PropertyDescriptor>().Concat(refs.Select(p => (PropertyDescriptor)new SelfReference(p))).ToArray(), true);
            }
        }

        sealed class SelfReference : PropertyDescriptor
        {
            readonly PropertyDescriptor inner;
            public SelfReference(PropertyDescriptor inner) : base(inner.Name + "!", new Attribute[] { BrowsableAttribute.No }) { this.inner = inner; }
            public override Type ComponentType => inner.ComponentType;
            public override Type PropertyType => inner.PropertyType;
            public override bool IsReadOnly => inner.IsReadOnly;
            public override object GetValue(object component) => inner.GetValue(component);
            public override void SetValue(object component, object value) => inner.SetValue(component, value);
            public override bool CanResetValue(object component) => false;
            public override void ResetValue(object component) { }
            public override bool ShouldSerializeValue(object component) => false;
            public override void AddValueChanged(object component, EventHandler handler) => inner.AddValueChanged(component, handler);
            public override void RemoveValueChanged(object component, EventHandler handler) => inner.RemoveValueChanged(component, handler);
        }
    }
}

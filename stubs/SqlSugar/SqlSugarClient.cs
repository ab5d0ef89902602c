// Stand-in for the SqlSugar ORM (not served on NuGet): client, connection settings, attributes,
// SqlFunc and the ADO part. Only what the Pelrevan parts call. SQLite goes through Mono.Data.Sqlite,
// MySQL through MySqlConnector; values always go as parameters.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading.Tasks;

namespace SqlSugar
{
    public enum DbType { MySql, Sqlite }
    public enum InitKeyType { Attribute }
    public enum JoinType { Inner, Left, Right }

    [AttributeUsage(AttributeTargets.Class)]
    public class SugarTable : Attribute
    {
        public SugarTable(string tableName) { TableName = tableName; }
        public string TableName { get; set; }
        public string TableDescription { get; set; }
    }

    [AttributeUsage(AttributeTargets.Property)]
    public class SugarColumn : Attribute
    {
        public string ColumnName { get; set; }
        public bool IsPrimaryKey { get; set; }
        public bool IsIdentity { get; set; }
        public bool IsIgnore { get; set; }
        public string ColumnDescription { get; set; }
        public string ColumnDataType { get; set; }
    }

    public class ConnectionConfig
    {
        public object ConfigId { get; set; }
        public DbType DbType { get; set; }
        public string ConnectionString { get; set; }
        public bool IsAutoCloseConnection { get; set; }
        public InitKeyType InitKeyType { get; set; }
    }

    public class SugarParameter
    {
        public SugarParameter(string name, object value) { ParameterName = name; Value = value; }
        public string ParameterName { get; set; }
        public object Value { get; set; }
    }

    /// <summary>Functions used inside query lambdas; the lambdas run in memory, so these do the work.</summary>
    public static class SqlFunc
    {
        public static bool Contains(string thisValue, string parameterValue) =>
            thisValue != null && parameterValue != null && thisValue.Contains(parameterValue);
        public static bool IsNullOrEmpty(object thisValue) => thisValue == null || thisValue is DBNull || thisValue.ToString() == "";
        public static string MergeString(params object[] values) => string.Concat(values);
    }

    /// <summary>One connection: a database of one ConnectionConfig.</summary>
    public class SqlSugarProvider : IDisposable
    {
        /// <summary>Each call opens and closes its own connection, so there is nothing held to release.</summary>
        public void Dispose() { }

        internal readonly ConnectionConfig Config;

        public SqlSugarProvider(ConnectionConfig config) { Config = config; Ado = new AdoProvider(this); }

        public AdoProvider Ado { get; }

        /// <summary>Each call opens and closes its own connection, so there is nothing to close.</summary>
        public void Close() { }

        public ISugarQueryable<T> Queryable<T>() => new SugarQueryable<T>(this, Map.Table(typeof(T)), null);

        public ISugarQueryable<T> SqlQueryable<T>(string sql) => new SugarQueryable<T>(this, null, sql);

        /// <summary>Two-table join, done in memory on the rows of both queries.</summary>
        public SugarJoinQueryable<T, T2> Queryable<T, T2>(ISugarQueryable<T> left, ISugarQueryable<T2> right, JoinType joinType, Expression<Func<T, T2, bool>> on) =>
            new SugarJoinQueryable<T, T2>(left, right, joinType, on.Compile());

        public Insertable<T> Insertable<T>(T insertObj) => Insertable(new List<T> { insertObj });

        public Insertable<T> Insertable<T>(List<T> insertObjs) =>
            new Insertable<T>(this, Map.Table(typeof(T)), insertObjs.Select(i => Map.Values(i)).ToList(), Map.Identities(typeof(T)));

        public Updateable<T> Updateable<T>() => new Updateable<T>(this);

        public Deleteable<T> Deleteable<T>() => new Deleteable<T>(this);

        public Storageable<T> Storageable<T>(List<T> data) =>
            new Storageable<T>(this, Map.Table(typeof(T)), data.Select(i => Map.Values(i)).ToList(), Map.Keys(typeof(T)), Map.Identities(typeof(T)));

        /// <summary>Rows of a DataTable, stored into the table named by its TableName.</summary>
        public StorageableDataTable Storageable(DataTable data) =>
            new StorageableDataTable(new Storageable<Dictionary<string, object>>(this, data.TableName,
                data.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted).Select(Map.Dict).ToList(), new List<string>(), new List<string>()));

        // Back-quotes name a table or column in MySQL and in SQLite alike.
        internal string Q(string name) => "`" + name + "`";

        /// <summary>UPDATE (set given), DELETE (set null) or COUNT of the rows whose columns equal match (NULL-safe).</summary>
        internal Command Change(string table, Dictionary<string, object> set, IEnumerable<KeyValuePair<string, object>> match, bool count = false)
        {
            var p = new Dictionary<string, object>();
            string Add(object v) { var n = "@p" + p.Count; p[n] = v; return n; }
            var sql = count ? "SELECT COUNT(*) FROM " + Q(table) : set == null ? "DELETE FROM " + Q(table)
                : "UPDATE " + Q(table) + " SET " + string.Join(",", set.Select(s => Q(s.Key) + "=" + Add(s.Value)));
            var eq = Config.DbType == DbType.MySql ? " <=> " : " IS ";
            var where = match.Select(m => Q(m.Key) + eq + Add(m.Value)).ToList();
            if (where.Count > 0) sql += " WHERE " + string.Join(" AND ", where);
            return new Command(sql, p);
        }
    }

    /// <summary>The client: one or more connection settings, told apart by ConfigId; by itself it works on the first.</summary>
    public class SqlSugarClient : SqlSugarProvider
    {
        private readonly List<ConnectionConfig> configs;

        public SqlSugarClient(ConnectionConfig config) : this(new List<ConnectionConfig> { config }) { }

        public SqlSugarClient(List<ConnectionConfig> configs) : base(configs[0]) { this.configs = configs; }

        /// <summary>The connection whose ConfigId reads the same as configId (a name or a number).</summary>
        public SqlSugarProvider GetConnection(object configId)
        {
            var id = Convert.ToString(configId, CultureInfo.InvariantCulture) ?? "";
            var config = configs.FirstOrDefault(c => (Convert.ToString(c.ConfigId, CultureInfo.InvariantCulture) ?? "") == id);
            if (config == null) throw new ArgumentException("No ConnectionConfig has ConfigId '" + id + "'.");
            return new SqlSugarProvider(config);
        }
    }

    internal class Command
    {
        public Command(string sql, Dictionary<string, object> parameters) { Sql = sql; Parameters = parameters; }
        public string Sql;
        public Dictionary<string, object> Parameters;
    }

    public class AdoProvider
    {
        private readonly SqlSugarProvider db;

        internal AdoProvider(SqlSugarProvider db) { this.db = db; }

        public DataTable GetDataTable(string sql, object parameters = null) => Query(Command(sql, parameters));

        public List<T> SqlQuery<T>(string sql, object parameters = null) =>
            GetDataTable(sql, parameters).Rows.Cast<DataRow>().Select(Map.Row<T>).ToList();

        public int ExecuteCommand(string sql, params SugarParameter[] parameters) => Run(new[] { Command(sql, parameters) });

        /// <summary>Runs the command at once and hands back the finished task.</summary>
        public Task<int> ExecuteCommandAsync(string sql, params SugarParameter[] parameters) => Task.FromResult(ExecuteCommand(sql, parameters));

        /// <summary>Parameters from an object's properties (or SugarParameters), as "@Name"; only those the SQL names.
        /// An array value becomes a list "@Name0,@Name1,..." for "in (@Name)".</summary>
        internal static Command Command(string sql, object parameters, Dictionary<string, object> into = null)
        {
            var p = into ?? new Dictionary<string, object>();
            var pairs = parameters is IEnumerable<SugarParameter> sp
                ? sp.Select(x => new KeyValuePair<string, object>(x.ParameterName.TrimStart('@'), x.Value))
                : parameters?.GetType().GetProperties().Select(x => new KeyValuePair<string, object>(x.Name, x.GetValue(parameters)))
                  ?? Enumerable.Empty<KeyValuePair<string, object>>();
            foreach (var pair in pairs)
            {
                var pattern = "@" + Regex.Escape(pair.Key) + @"\b";
                if (!Regex.IsMatch(sql, pattern)) continue;
                if (pair.Value is IEnumerable list && !(pair.Value is string) && !(pair.Value is byte[]))
                {
                    var names = new List<string>();
                    foreach (var item in list) { var n = "@" + pair.Key + names.Count; names.Add(n); p[n] = item; }
                    sql = Regex.Replace(sql, pattern, names.Count > 0 ? string.Join(",", names) : "NULL");
                }
                else p["@" + pair.Key] = pair.Value;
            }
            return new Command(sql, p);
        }

        private DbConnection Open()
        {
            DbConnection connection;
            if (db.Config.DbType == DbType.MySql) connection = new MySqlConnector.MySqlConnection(db.Config.ConnectionString);
            else
            {
                // Windows paths of the callers reach native SQLite unmapped, so their separators are turned here.
                var builder = new DbConnectionStringBuilder { ConnectionString = db.Config.ConnectionString };
                if (Path.DirectorySeparatorChar == '/' && builder.TryGetValue("Data Source", out var file))
                    builder["Data Source"] = file.ToString().Replace('\\', '/');
                connection = new Mono.Data.Sqlite.SqliteConnection(builder.ConnectionString);
            }
            connection.Open();
            return connection;
        }

        private static DbCommand Prepare(DbConnection connection, Command command)
        {
            var cmd = connection.CreateCommand();
            cmd.CommandText = command.Sql;
            foreach (var pair in command.Parameters)
            {
                var p = cmd.CreateParameter();
                p.ParameterName = pair.Key;
                p.Value = pair.Value ?? DBNull.Value;
                cmd.Parameters.Add(p);
            }
            return cmd;
        }

        internal DataTable Query(Command command)
        {
            using (var connection = Open())
            using (var cmd = Prepare(connection, command))
            using (var reader = cmd.ExecuteReader())
            {
                var rows = new List<object[]>();
                while (reader.Read()) { var values = new object[reader.FieldCount]; reader.GetValues(values); rows.Add(values); }
                var table = new DataTable();
                for (var i = 0; i < reader.FieldCount; i++)
                {
                    var name = reader.GetName(i);
                    while (table.Columns.Contains(name)) name += "1";
                    // SQLite may hold values of several types in one column; such a column is typed Object.
                    var types = rows.Select(r => r[i]).Where(v => !(v is DBNull)).Select(v => v.GetType()).Distinct().ToList();
                    table.Columns.Add(name, types.Count == 1 ? types[0] : types.Count == 0 ? reader.GetFieldType(i) ?? typeof(object) : typeof(object));
                }
                foreach (var values in rows) table.Rows.Add(values);
                return table;
            }
        }

        /// <summary>Runs the commands in one transaction; the sum of the rows they touched.</summary>
        internal int Run(IEnumerable<Command> commands)
        {
            var list = commands.ToList();
            if (list.Count == 0) return 0;
            using (var connection = Open())
            using (var transaction = connection.BeginTransaction())
            {
                var count = 0;
                foreach (var command in list)
                    using (var cmd = Prepare(connection, command)) { cmd.Transaction = transaction; count += cmd.ExecuteNonQuery(); }
                transaction.Commit();
                return count;
            }
        }
    }

    /// <summary>Classes to tables: SugarTable names the table (else the class name), SugarColumn the column (else the property name).</summary>
    internal static class Map
    {
        internal class Column { public PropertyInfo Property; public string Name; public bool Key, Identity; }

        public static string Table(Type type) => type.GetCustomAttribute<SugarTable>(false)?.TableName ?? type.Name;

        public static List<Column> Columns(Type type)
        {
            var list = new List<Column>();
            foreach (var p in type.GetProperties(BindingFlags.Public | BindingFlags.Instance))
            {
                var a = p.GetCustomAttribute<SugarColumn>();
                // A property that a derived class shadows is listed once, as the derived one.
                if (!p.CanRead || !p.CanWrite || p.GetIndexParameters().Length > 0 || (a != null && a.IsIgnore)
                    || list.Any(c => c.Property.Name == p.Name)) continue;
                list.Add(new Column { Property = p, Name = a?.ColumnName ?? p.Name, Key = a?.IsPrimaryKey == true, Identity = a?.IsIdentity == true });
            }
            return list;
        }

        public static List<string> Keys(Type type) => Columns(type).Where(c => c.Key).Select(c => c.Name).ToList();
        public static List<string> Identities(Type type) => Columns(type).Where(c => c.Identity).Select(c => c.Name).ToList();

        public static Dictionary<string, object> Values<T>(T item) =>
            Columns(typeof(T)).ToDictionary(c => c.Name, c => c.Property.GetValue(item));

        public static Dictionary<string, object> Dict(DataRow row) =>
            row.Table.Columns.Cast<DataColumn>().ToDictionary(c => c.ColumnName, c => row[c] is DBNull ? null : row[c]);

        public static object To(object value, Type type)
        {
            if (value == null || value is DBNull) return null;
            type = Nullable.GetUnderlyingType(type) ?? type;
            if (type.IsInstanceOfType(value)) return value;
            if (type == typeof(string)) return Convert.ToString(value, CultureInfo.InvariantCulture);
            if (type.IsEnum) return Enum.ToObject(type, Convert.ToInt64(value, CultureInfo.InvariantCulture));
            return Convert.ChangeType(value, type, CultureInfo.InvariantCulture);
        }

        /// <summary>A row as T: a plain value from the first column, else an object filled by column names.</summary>
        public static T Row<T>(DataRow row)
        {
            var type = typeof(T);
            if (type == typeof(string) || type.IsValueType) { var v = To(row[0], type); return v == null ? default : (T)v; }
            var item = Activator.CreateInstance<T>();
            foreach (var c in Columns(type))
                if (row.Table.Columns.Contains(c.Name))
                {
                    var v = To(row[c.Name], c.Property.PropertyType);
                    if (v != null) c.Property.SetValue(item, v);
                }
            return item;
        }

        /// <summary>An empty T for the missing side of an outer join, so its columns read as NULL.</summary>
        public static T Blank<T>() => typeof(T).IsClass && typeof(T).GetConstructor(Type.EmptyTypes) != null ? Activator.CreateInstance<T>() : default;

        /// <summary>A lambda condition run in memory: a NULL member it reaches makes it false, as in SQL.</summary>
        public static bool Test(Func<bool> condition)
        {
            try { return condition(); }
            catch (NullReferenceException) { return false; }
        }

        /// <summary>Key for DISTINCT on objects: their values.</summary>
        public static string Key(object item) =>
            item == null ? "\0" : item is string || item.GetType().IsValueType ? item.ToString()
            : string.Join("\u0001", item.GetType().GetProperties().Where(p => p.GetIndexParameters().Length == 0).Select(p => Convert.ToString(p.GetValue(item), CultureInfo.InvariantCulture)));
    }
}

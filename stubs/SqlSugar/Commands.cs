// Stand-in for SqlSugar's insert, update, delete and store commands (not served on NuGet).
// Values always go as parameters; rows picked by a lambda are read first, then changed one by one
// by their primary key (or by all their columns when the class has no key).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace SqlSugar
{
    /// <summary>
    /// Each command here builds parameterized SQL text through db.Q and hands it to db.Ado.Run.
    /// Storageable sorts its rows into an Insertable and an Updateable by running one counting
    /// query per row.
    /// </summary>
    public class Insertable<T>
    {
        private readonly SqlSugarProvider db;
        private readonly List<Dictionary<string, object>> rows;
        private readonly HashSet<string> ignored;
        private string table;

        internal Insertable(SqlSugarProvider db, string table, List<Dictionary<string, object>> rows, IEnumerable<string> ignored)
        {
            this.db = db; this.table = table; this.rows = rows;
            this.ignored = new HashSet<string>(ignored, StringComparer.OrdinalIgnoreCase);
        }

        public Insertable<T> IgnoreColumns(params string[] columns) { ignored.UnionWith(columns); return this; }

        public Insertable<T> AS(string tableName) { table = tableName; return this; }

        public int ExecuteCommand() => db.Ado.Run(rows.Select(r =>
        {
            var cols = r.Keys.Where(k => !ignored.Contains(k)).ToList();
            return new Command("INSERT INTO " + db.Q(table) + " (" + string.Join(",", cols.Select(db.Q)) + ") VALUES ("
                + string.Join(",", cols.Select((c, i) => "@p" + i)) + ")", cols.Select((c, i) => new { c, i }).ToDictionary(x => "@p" + x.i, x => r[x.c]));
        }));
    }

    public class Updateable<T>
    {
        private readonly SqlSugarProvider db;
        private readonly SugarQueryable<T> query;
        private readonly List<KeyValuePair<string, Func<T, object>>> sets = new List<KeyValuePair<string, Func<T, object>>>();
        private readonly List<Dictionary<string, object>> rows;   // set when made by Storageable
        private readonly List<string> keys;

        internal Updateable(SqlSugarProvider db) { this.db = db; query = new SugarQueryable<T>(db, Map.Table(typeof(T)), null); }

        internal Updateable(SqlSugarProvider db, string table, List<Dictionary<string, object>> rows, List<string> keys)
            : this(db) { query.Table = table; this.rows = rows; this.keys = keys; }

        public Updateable<T> SetColumns(string columnName, object value) { sets.Add(new KeyValuePair<string, Func<T, object>>(columnName, _ => value)); return this; }

        /// <summary>"x.Col = expression": Col gets the expression's value, worked out per row.</summary>
        public Updateable<T> SetColumns(Expression<Func<T, bool>> columns)
        {
            // Only a single "column == value" comparison is read here. Its right side is compiled
            // and run in .NET against each row fetched, where SqlSugar translates it into SQL
            // inside the UPDATE statement.
            var body = (BinaryExpression)columns.Body;
            var left = body.Left;
            while (left is UnaryExpression u) left = u.Operand;
            var name = ((MemberExpression)left).Member.Name;
            var column = Map.Columns(typeof(T)).First(c => c.Property.Name == name).Name;
            var value = Expression.Lambda<Func<T, object>>(Expression.Convert(body.Right, typeof(object)), columns.Parameters).Compile();
            sets.Add(new KeyValuePair<string, Func<T, object>>(column, value));
            return this;
        }

        public Updateable<T> Where(Expression<Func<T, bool>> expression) { query.Where(expression); return this; }

        public Updateable<T> Where(string whereString, object parameters = null) { query.Where(Deleteable<T>.Check(whereString), parameters); return this; }

        public int ExecuteCommand()
        {
            if (rows != null)
                return db.Ado.Run(rows.Select(r => db.Change(query.Table,
                    r.Where(c => !keys.Contains(c.Key, StringComparer.OrdinalIgnoreCase)).ToDictionary(c => c.Key, c => c.Value),
                    keys.Count == 0 ? r : r.Where(c => keys.Contains(c.Key, StringComparer.OrdinalIgnoreCase)))));
            var keyColumns = Map.Keys(typeof(T));
            var table = query.Rows();
            return db.Ado.Run(table.Rows.Cast<System.Data.DataRow>().Select(row =>
            {
                var item = Map.Row<T>(row);
                var all = Map.Dict(row);
                return db.Change(query.Table, sets.ToDictionary(s => s.Key, s => s.Value(item)),
                    keyColumns.Count == 0 ? all : all.Where(c => keyColumns.Contains(c.Key, StringComparer.OrdinalIgnoreCase)));
            }));
        }
    }

    public class Deleteable<T>
    {
        private readonly SqlSugarProvider db;
        private readonly SugarQueryable<T> query;

        internal Deleteable(SqlSugarProvider db) { this.db = db; query = new SugarQueryable<T>(db, Map.Table(typeof(T)), null); }

        /// <summary>An empty condition would change every row, so it is refused.</summary>
        internal static string Check(string whereString) =>
            string.IsNullOrWhiteSpace(whereString) ? throw new ArgumentException("The condition is empty.") : whereString;

        public Deleteable<T> Where(Expression<Func<T, bool>> expression) { query.Where(expression); return this; }

        public Deleteable<T> Where(string whereString, object parameters = null) { query.Where(Check(whereString), parameters); return this; }

        public int ExecuteCommand()
        {
            if (query.Tests.Count == 0)
                return db.Ado.Run(new[] { new Command("DELETE FROM " + db.Q(query.Table)
                    + (query.Wheres.Count > 0 ? " WHERE (" + string.Join(") AND (", query.Wheres) + ")" : ""), query.Parameters) });
            var keyColumns = Map.Keys(typeof(T));
            return db.Ado.Run(query.Rows().Rows.Cast<System.Data.DataRow>().Select(row =>
            {
                var all = Map.Dict(row);
                return db.Change(query.Table, null, keyColumns.Count == 0 ? all : all.Where(c => keyColumns.Contains(c.Key, StringComparer.OrdinalIgnoreCase)));
            }));
        }
    }

    /// <summary>Splits rows into those not yet in the table (to insert) and those there (to update),
    /// matched on WhereColumns, else on the primary key, else on all columns.</summary>
    public class Storageable<T>
    {
        private readonly SqlSugarProvider db;
        private readonly string table;
        private readonly List<Dictionary<string, object>> rows;
        private readonly List<string> identities;
        private List<string> keys;

        internal Storageable(SqlSugarProvider db, string table, List<Dictionary<string, object>> rows, List<string> keys, List<string> identities)
        {
            this.db = db; this.table = table; this.rows = rows; this.keys = keys; this.identities = identities;
        }

        public Storageable<T> WhereColumns(params string[] columns) { keys = columns.ToList(); return this; }

        public StorageableResult<T> ToStorage()
        {
            var insert = new List<Dictionary<string, object>>();
            var update = new List<Dictionary<string, object>>();
            foreach (var row in rows)
            {
                var match = keys.Count == 0 ? row : row.Where(c => keys.Contains(c.Key, StringComparer.OrdinalIgnoreCase));
                var found = db.Ado.Query(db.Change(table, null, match, count: true)).Rows[0][0];
                (Convert.ToInt64(found) > 0 ? update : insert).Add(row);
            }
            return new StorageableResult<T>
            {
                AsInsertable = new Insertable<T>(db, table, insert, identities),
                AsUpdateable = new Updateable<T>(db, table, update, keys.Count > 0 ? keys : identities)
            };
        }

        public int ExecuteCommand()
        {
            var result = ToStorage();
            return result.AsInsertable.ExecuteCommand() + result.AsUpdateable.ExecuteCommand();
        }
    }

    public class StorageableResult<T>
    {
        public Insertable<T> AsInsertable { get; set; }
        public Updateable<T> AsUpdateable { get; set; }
    }

    public class DataTableResult : StorageableResult<Dictionary<string, object>> { }

    public class StorageableDataTable
    {
        private readonly Storageable<Dictionary<string, object>> storage;

        internal StorageableDataTable(Storageable<Dictionary<string, object>> storage) { this.storage = storage; }

        public StorageableDataTable WhereColumns(params string[] columns) { storage.WhereColumns(columns); return this; }

        public DataTableResult ToStorage()
        {
            var result = storage.ToStorage();
            return new DataTableResult { AsInsertable = result.AsInsertable, AsUpdateable = result.AsUpdateable };
        }
    }
}

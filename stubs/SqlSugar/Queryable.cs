// Stand-in for SqlSugar's queries (not served on NuGet). SQL text conditions, ORDER BY and the table
// go to the database in a plain SELECT *; lambda conditions, projections, DISTINCT and joins run in memory.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using Newtonsoft.Json;

namespace SqlSugar
{
    /// <summary>
    /// SugarQueryable builds a query either over a table or SQL text, or over an in-memory source
    /// that yields projected or joined results. SugarJoinQueryable pairs two queries into such an
    /// in-memory source.
    /// </summary>
    public interface ISugarQueryable<T>
    {
        ISugarQueryable<T> Where(Expression<Func<T, bool>> expression);
        ISugarQueryable<T> Where(string whereString, object parameters = null);
        ISugarQueryable<T> Select(string selectValue);
        ISugarQueryable<TResult> Select<TResult>(string selectValue);
        ISugarQueryable<TResult> Select<TResult>(Expression<Func<T, TResult>> expression);
        ISugarQueryable<T> OrderBy(string orderByFields);
        ISugarQueryable<T> Distinct();
        ISugarQueryable<T> AS(string tableName);
        List<T> ToList();
        List<TResult> ToList<TResult>(Expression<Func<T, TResult>> expression);
        T[] ToArray();
        T First();
        Dictionary<string, object> ToDictionary(Expression<Func<T, object>> key, Expression<Func<T, object>> value);
        DataTable ToDataTable();
        string ToJson();
    }

    internal class SugarQueryable<T> : ISugarQueryable<T>
    {
        private readonly SqlSugarProvider db;
        private readonly string fromSql;
        private readonly Func<IEnumerable<T>> source;   // set for queries over objects already in memory
        internal string Table;
        internal readonly List<string> Wheres = new List<string>();
        internal readonly Dictionary<string, object> Parameters = new Dictionary<string, object>();
        internal readonly List<Func<T, bool>> Tests = new List<Func<T, bool>>();
        private string columns = "", order;
        private bool distinct;

        internal SugarQueryable(SqlSugarProvider db, string table, string fromSql) { this.db = db; Table = table; this.fromSql = fromSql; }

        internal SugarQueryable(Func<IEnumerable<T>> source, bool distinct) { this.source = source; this.distinct = distinct; }

        public ISugarQueryable<T> Where(Expression<Func<T, bool>> expression) { Tests.Add(expression.Compile()); return this; }

        public ISugarQueryable<T> Where(string whereString, object parameters = null)
        {
            if (string.IsNullOrWhiteSpace(whereString)) return this;
            NeedsDatabase();
            Wheres.Add(AdoProvider.Command(whereString, parameters, Parameters).Sql);
            return this;
        }

        /// <summary>Columns to keep ("a,b", "*", "" or "DISTINCT a").</summary>
        public ISugarQueryable<T> Select(string selectValue)
        {
            var s = (selectValue ?? "").Trim();
            if (s.StartsWith("DISTINCT ", StringComparison.OrdinalIgnoreCase)) { distinct = true; s = s.Substring(9).Trim(); }
            // Only plain column names work here, because the cut is made by DataView.ToTable on
            // the SELECT * result. SqlSugar sends this text as the SQL select list, where aliases
            // and expressions are accepted.
            columns = s == "*" ? "" : s;
            return this;
        }

        public ISugarQueryable<TResult> Select<TResult>(string selectValue)
        {
            Select(selectValue);
            return new SugarQueryable<TResult>(() => ToDataTable().Rows.Cast<DataRow>().Select(Map.Row<TResult>), false);
        }

        /// <summary>Projection in memory; a DISTINCT set before applies to the projected values, as in SQL.</summary>
        public ISugarQueryable<TResult> Select<TResult>(Expression<Func<T, TResult>> expression)
        {
            var f = expression.Compile();
            return new SugarQueryable<TResult>(() => Items(false).Select(f), distinct);
        }

        public ISugarQueryable<T> OrderBy(string orderByFields) { NeedsDatabase(); order = orderByFields; return this; }

        public ISugarQueryable<T> Distinct() { distinct = true; return this; }

        public ISugarQueryable<T> AS(string tableName) { NeedsDatabase(); Table = tableName; return this; }

        public List<T> ToList() => Items(distinct).ToList();

        public List<TResult> ToList<TResult>(Expression<Func<T, TResult>> expression) => Select(expression).ToList();

        public T[] ToArray() => Items(distinct).ToArray();

        public T First() => Items(distinct).FirstOrDefault();

        /// <summary>Throws on a repeated key.</summary>
        public Dictionary<string, object> ToDictionary(Expression<Func<T, object>> key, Expression<Func<T, object>> value)
        {
            Func<T, object> k = key.Compile(), v = value.Compile();
            var result = new Dictionary<string, object>();
            foreach (var item in Items(distinct)) result.Add(Convert.ToString(k(item)), v(item));
            return result;
        }

        public DataTable ToDataTable() => Cut(distinct);

        public string ToJson() => JsonConvert.SerializeObject(ToDataTable());

        private void NeedsDatabase()
        {
            if (source != null) throw new NotSupportedException("SQL text on a query that runs in memory.");
        }

        /// <summary>The rows of the plain SELECT that pass the lambda conditions, all columns.</summary>
        internal DataTable Rows()
        {
            NeedsDatabase();
            var sql = "SELECT * FROM " + (fromSql != null ? "(" + fromSql + ") t" : db.Q(Table))
                + (Wheres.Count > 0 ? " WHERE (" + string.Join(") AND (", Wheres) + ")" : "")
                + (string.IsNullOrWhiteSpace(order) ? "" : " ORDER BY " + order);
            var table = db.Ado.Query(new Command(sql, Parameters));
            if (Tests.Count > 0)
                foreach (var row in table.Rows.Cast<DataRow>().ToList())
                {
                    var item = Map.Row<T>(row);
                    if (!Tests.All(t => Map.Test(() => t(item)))) table.Rows.Remove(row);
                }
            return table;
        }

        /// <summary>The rows cut to the selected columns, DISTINCT if asked.</summary>
        private DataTable Cut(bool unique)
        {
            var table = Rows();
            if (columns == "" && !unique) return table;
            var names = columns == "" ? table.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray()
                : columns.Split(',').Select(c => c.Trim()).ToArray();
            return table.DefaultView.ToTable(unique, names);
        }

        private IEnumerable<T> Items(bool unique)
        {
            if (source == null) return Cut(unique).Rows.Cast<DataRow>().Select(Map.Row<T>);
            var items = source().Where(i => Tests.All(t => Map.Test(() => t(i))));
            return unique ? items.GroupBy(i => Map.Key(i)).Select(g => g.First()) : items;
        }
    }

    /// <summary>Two queries joined in memory; the missing side of an outer join is an empty object.</summary>
    public class SugarJoinQueryable<T, T2>
    {
        private readonly Func<List<Tuple<T, T2>>> pairs;
        private readonly List<Func<T, bool>> tests = new List<Func<T, bool>>();

        internal SugarJoinQueryable(ISugarQueryable<T> left, ISugarQueryable<T2> right, JoinType joinType, Func<T, T2, bool> on)
        {
            pairs = () =>
            {
                var a = left.ToList();
                var b = right.ToList();
                var result = new List<Tuple<T, T2>>();
                if (joinType == JoinType.Right)
                    foreach (var y in b)
                    {
                        var m = a.Where(x => Map.Test(() => on(x, y))).ToList();
                        result.AddRange(m.Count == 0 ? new[] { Tuple.Create(Map.Blank<T>(), y) } : m.Select(x => Tuple.Create(x, y)));
                    }
                else
                    foreach (var x in a)
                    {
                        var m = b.Where(y => Map.Test(() => on(x, y))).ToList();
                        if (m.Count > 0) result.AddRange(m.Select(y => Tuple.Create(x, y)));
                        else if (joinType == JoinType.Left) result.Add(Tuple.Create(x, Map.Blank<T2>()));
                    }
                return result;
            };
        }

        /// <summary>
        /// Conditions on a join here see only the first side and run in memory after pairing. This
        /// stub offers no condition over both sides, which SqlSugar's join queries accept.
        /// </summary>
        public SugarJoinQueryable<T, T2> Where(Expression<Func<T, bool>> expression) { tests.Add(expression.Compile()); return this; }

        public ISugarQueryable<TResult> Select<TResult>(Expression<Func<T, T2, TResult>> expression)
        {
            var f = expression.Compile();
            return new SugarQueryable<TResult>(() => Rows().Select(p => f(p.Item1, p.Item2)), false);
        }

        /// <summary>Fills TResult's properties from same-named properties of both sides (the first side wins).</summary>
        public ISugarQueryable<TResult> Select<TResult>(string selectValue) =>
            new SugarQueryable<TResult>(() => Rows().Select(p =>
            {
                // selectValue is ignored in this stub: every writable property is filled by name
                // from the two sides. SqlSugar instead puts that text into the SQL select list of
                // the join.
                var item = Activator.CreateInstance<TResult>();
                foreach (var target in typeof(TResult).GetProperties().Where(t => t.CanWrite && t.GetIndexParameters().Length == 0))
                    foreach (var side in new object[] { p.Item2, p.Item1 })
                    {
                        var from = side?.GetType().GetProperties().FirstOrDefault(x => x.Name == target.Name);
                        var v = from == null ? null : Map.To(from.GetValue(side), target.PropertyType);
                        if (v != null) target.SetValue(item, v);
                    }
                return item;
            }), false);

        private IEnumerable<Tuple<T, T2>> Rows() => pairs().Where(p => tests.All(t => Map.Test(() => t(p.Item1))));
    }
}

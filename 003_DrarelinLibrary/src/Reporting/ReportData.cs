/*
 * Binds the report grid to data and moves data in and out of it. DataBind reads records through
 * Records, groups them by the first GroupInfo and fills rows cloned from the group header and
 * detail templates, taking each cell's value through GetField. Load fills a DataTable from SQL,
 * either through a supplied DbConnection or an SQLite connection string. UpdateDatabase first
 * copies detail cell values back into the bound DataTable with PushToTable, then writes that table
 * to UpdateTable through an SQLite adapter. SaveToExcel writes the current rows to a workbook, and
 * OpenGyrFile replaces the columns and row templates from an XML layout. DataBind, UpdateDatabase
 * and SaveToExcel all call EndEdit first, so a pending cell edit is included.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Data.Common;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using Mono.Data.Sqlite;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using NPOI.HSSF.UserModel;

namespace Reporting
{
    public partial class Report
    {
        /// <summary>A DataTable, DataView or list of objects; each detail cell shows the field named by its DataField.</summary>
        public object DataSource { get; set; }
        public Collection<CellDataSource> CellDataSource { get; } = new Collection<CellDataSource>();
        /// <summary>
        /// Returns the same collection object as CellDataSource under a second name, so adding
        /// through either name adds to both.
        /// </summary>
        public Collection<CellDataSource> DataSources => CellDataSource;
        public string ConnectionString { get; set; } = "";
        public string ProviderName { get; set; } = "";
        public string SelectionSQL { get; set; } = "";
        /// <summary>
        /// Shares storage with SelectionSQL; setting either name changes the SQL that
        /// BindDataSource and UpdateDatabase's callers see.
        /// </summary>
        public string SelectSql { get => SelectionSQL; set => SelectionSQL = value; }
        public string UpdateTable { get; set; } = "";

        public void DataBind(object dataSource) { DataSource = dataSource; DataBind(); }

        /// <summary>Rebuilds the rows: header rows, then per group a group header row and per record the detail rows.</summary>
        public void DataBind()
        {
            // Commits an open cell edit before the rows that hold it are replaced below.
            EndEdit();
            // Materialised once because grouping and the per-group lists both walk the records;
            // for a DataTable, deleted rows are already left out by Records.
            var records = Records(DataSource).ToList();
            // The header row objects are put in as they are, not cloned, unlike group header and
            // detail rows, which get a fresh clone for each group or record.
            var result = new List<Row>(HeaderRows);
            GroupNodes.Clear();
            var group = GroupInfos.FirstOrDefault();
            // Only the first GroupInfo is used; an expression such as " [Region] " becomes the
            // field name "Region".
            string field = group == null ? null : group.GroupExpression.Trim().TrimStart('[').TrimEnd(']');
            // With no group, all records form one group. Otherwise groups are keyed by
            // Convert.ToString of the field, so 1 and "1" share a group, and null and DBNull both
            // map to "". GroupBy keeps groups in order of first appearance and records in source
            // order.
            var groups = group == null
                ? new List<List<object>> { records }
                : records.GroupBy(r => Convert.ToString(GetField(r, field))).Select(g => g.ToList()).ToList();
            // k counts records across all groups, so Record is the record's position in grouped
            // order. With two detail templates, both rows cloned for one record carry the same
            // Record.
            int k = 0;
            foreach (var g in groups)
            {
                // Group header rows appear only when grouping is active, IncludeGroupHeader is set
                // and at least one template exists; every template is cloned once per group.
                if (group != null && group.IncludeGroupHeader && GroupHeaderRows.Count > 0)
                    foreach (var tpl in GroupHeaderRows)
                    {
                        var gr = tpl.Clone();
                        // Every cell of the clone goes through GroupValue; cells with no formula
                        // or field keep the template's value.
                        foreach (var c in gr.Cells) c.Value = GroupValue(c, g);
                        GroupNodes.Add(gr);
                        result.Add(gr);
                    }
                foreach (var rec in g)
                {
                    foreach (var tpl in DetailRows)
                    {
                        var r = tpl.Clone();
                        r.DataItem = rec; r.Record = k;
                        foreach (var c in r.Cells)
                            if (!string.IsNullOrEmpty(c.DataField)) c.Value = Plain(GetField(rec, c.DataField));
                        result.Add(r);
                    }
                    k++;
                }
            }
            // The current cell is cleared before the old rows are dropped, so it never refers to a
            // row that is no longer in the grid.
            CurrentCell = null;
            _rows = new RowCollection(this, null);
            _rows.AddAll(result);
            _dirtyHeaders = false;
            // Copies the header row list, so later changes to HeaderRows do not alter this list.
            _fixed = HeaderRows.ToList();
            IsLoadDetailRowsInitialize = true;
            Reindex();
            UpdateScroll();
        }

        /// <summary>
        /// Checks are tried in order. A formula beginning with "Count(" (any case) gives the group
        /// size, so "Count([Id])" over 5 records gives 5. A formula like "[Region]" reads Region
        /// from the first record. Otherwise the cell's DataField is read from the first record, and
        /// failing that the template value stays. records is never empty here, since each GroupBy
        /// group has at least one member.
        /// </summary>
        private object GroupValue(Cell c, List<object> records)
        {
            string f = c.FormulaExpression ?? "";
            if (f.StartsWith("Count(", StringComparison.OrdinalIgnoreCase)) return records.Count;
            if (f.StartsWith("[")) return Plain(GetField(records[0], f.Trim('[', ']')));
            if (!string.IsNullOrEmpty(c.DataField)) return Plain(GetField(records[0], c.DataField));
            return c.Value;
        }

        private static object Plain(object v) => v is DBNull ? null : v;

        internal static IEnumerable<object> Records(object source)
        {
            switch (source)
            {
                case null: return Enumerable.Empty<object>();
                // Deleted rows are skipped because reading their current values throws
                // DeletedRowInaccessibleException.
                case DataTable t: return t.Rows.Cast<DataRow>().Where(r => r.RowState != DataRowState.Deleted);
                // Yields the underlying DataRow of each view row, so the view's filter and sort
                // decide which records appear and in what order.
                case DataView v: return v.Cast<DataRowView>().Select(r => (object)r.Row);
                // Only the first table of a DataSet is used; a DataSet with no tables gives no
                // records.
                case DataSet s: return s.Tables.Count > 0 ? Records(s.Tables[0]) : Enumerable.Empty<object>();
                // A string is itself an IEnumerable of chars, so it is rejected here before the
                // general IEnumerable case could treat each character as a record.
                case string _: throw new ArgumentException("DataSource must be a DataTable, DataView or list.");
                case IEnumerable e: return e.Cast<object>();
                default: throw new ArgumentException("DataSource must be a DataTable, DataView or list.");
            }
        }

        /// <summary>The field of a record (DataRow column, dictionary key, property or field); null when it has none.</summary>
        internal static object GetField(object record, string field)
        {
            switch (record)
            {
                case null: return null;
                // Gives null for an unknown column or a deleted row; a present value may still be
                // DBNull, which callers turn into null through Plain.
                case DataRow r: return r.Table.Columns.Contains(field) && r.RowState != DataRowState.Deleted ? r[field] : null;
                case IDictionary d: return d.Contains(field) ? d[field] : null;
            }
            var t = record.GetType();
            // Reflection looks for public members only: a property without index parameters first,
            // then a field. The result is null when neither exists.
            var p = t.GetProperty(field);
            if (p != null && p.GetIndexParameters().Length == 0) return p.GetValue(record, null);
            return t.GetField(field)?.GetValue(record);
        }

        // ---- database (SQLite through Mono.Data.Sqlite; ProviderName is kept but not used) ----
        private string ConnString => !string.IsNullOrEmpty(ConnectionString) ? ConnectionString : Tag as string ?? "";

        /// <summary>Binds DataSource, or when none is set fills it from ConnectionString and SelectionSQL first.</summary>
        public void BindDataSource()
        {
            // SQL is run only when nothing is bound yet, so an existing DataSource is never
            // reloaded here.
            if (DataSource == null && SelectionSQL != "") DataSource = Load(ConnString, SelectionSQL);
            DataBind();
        }

        /// <summary>
        /// BindObjectToReport and BindObj are both further names for LoadReport.
        /// </summary>
        public void BindObjectToReport(string connectionString, string sql, string updateTable) => LoadReport(connectionString, sql, updateTable);
        public void BindObj(string connectionString, string sql, string updateTable) => LoadReport(connectionString, sql, updateTable);

        /// <summary>Reads sql through conn (an open or closed DbConnection, or an SQLite connection string) and binds it.</summary>
        public void LoadReport(object conn, string sql, string updateTable)
        {
            SelectionSQL = sql; UpdateTable = updateTable;
            // A string connection is kept in ConnectionString so UpdateDatabase can reach the
            // database later. A DbConnection object is not kept, so writing back then needs
            // ConnectionString or Tag.
            if (conn is string s) ConnectionString = s;
            DataSource = Load(conn, sql);
            DataBind();
        }

        private static DataTable Load(object conn, string sql)
        {
            var table = new DataTable();
            if (conn is DbConnection c)
            {
                // Only a connection this method opened is closed again, so a caller's open
                // connection stays open afterwards.
                bool close = c.State != ConnectionState.Open;
                if (close) c.Open();
                try { using (var cmd = c.CreateCommand()) { cmd.CommandText = sql; using (var rd = cmd.ExecuteReader()) table.Load(rd); } }
                finally { if (close) c.Close(); }
                return table;
            }
            // Anything that is neither a DbConnection nor a non-empty string ends up here, with
            // this exception.
            if (string.IsNullOrEmpty(conn as string)) throw new InvalidOperationException("ConnectionString is not set.");
            using (var sc = new SqliteConnection((string)conn))
            using (var ad = new SqliteDataAdapter(sql, sc)) ad.Fill(table);
            return table;
        }

        /// <summary>
        /// Writes the grid's changes (edited cells, added and removed rows) to UpdateTable through
        /// ConnectionString (or a connection string kept in Tag); returns the number of rows written.
        /// </summary>
        public int UpdateDatabase(object transaction, int timeout)
        {
            EndEdit();
            if (string.IsNullOrEmpty(UpdateTable)) throw new InvalidOperationException("UpdateTable is not set.");
            if (ConnString == "") throw new InvalidOperationException("ConnectionString is not set.");
            // A DataView is written through its underlying Table.
            var table = DataSource as DataTable ?? (DataSource as DataView)?.Table
                        ?? throw new InvalidOperationException("The grid is not bound to a DataTable.");
            // The grid's edits must reach the DataTable first, because the adapter writes only the
            // table's row changes.
            PushToTable(table);
            using (var conn = new SqliteConnection(ConnString))
            using (var ad = new SqliteDataAdapter("SELECT * FROM [" + UpdateTable.Replace("]", "]]") + "]", conn))
            using (var cb = new SqliteCommandBuilder(ad))
            {
                // The timeout is set on the SELECT command only.
                ad.SelectCommand.CommandTimeout = timeout;
                return ad.Update(table);
            }
        }

        public int Update(object transaction, int timeout) => UpdateDatabase(transaction, timeout);

        /// <summary>Writes the grid back to its SQLite table when one is set.</summary>
        public void SaveToSqlite()
        {
            // Does nothing unless UpdateTable, a connection string and a DataTable or DataView
            // source are all present; it uses a 30 second timeout.
            if (UpdateTable != "" && ConnString != "" && (DataSource is DataTable || DataSource is DataView)) UpdateDatabase(null, 30);
        }

        /// <summary>Commits the open cell edit.</summary>
        public void Save() => EndEdit();

        /// <summary>
        /// Only detail rows are copied, and only their cells whose DataField names a column of the
        /// table. A grid row with no DataRow gets a new table row, which is linked back through
        /// DataItem so a second call updates it instead of adding it again. Rows that are deleted
        /// or detached are skipped.
        /// </summary>
        private void PushToTable(DataTable table)
        {
            foreach (var row in Rows.Where(r => r.Band == Band.Detail))
            {
                var cells = row.Cells.Where(c => !string.IsNullOrEmpty(c.DataField) && table.Columns.Contains(c.DataField)).ToList();
                if (cells.Count == 0) continue;
                var dr = row.DataItem as DataRow;
                if (dr == null) { dr = table.NewRow(); table.Rows.Add(dr); row.DataItem = dr; }
                if (dr.RowState == DataRowState.Deleted || dr.RowState == DataRowState.Detached) continue;
                foreach (var c in cells)
                {
                    var col = table.Columns[c.DataField];
                    // null, or "" in a column that is not a string column, is stored as DBNull.
                    object v = c.Value == null || (c.Value as string == "" && col.DataType != typeof(string)) ? DBNull.Value : c.Value;
                    if (v != DBNull.Value && !col.DataType.IsInstanceOfType(v))
                        v = col.DataType == typeof(bool) ? IsChecked(v) : Convert.ChangeType(v, col.DataType, CultureInfo.CurrentCulture);
                    // Values that are already equal are not assigned, so unchanged rows stay
                    // Unchanged and the adapter does not write them.
                    if (!Equals(dr[col], v)) dr[col] = v;
                }
            }
        }

        // ---- Excel (NPOI) ----
        /// <summary>
        /// Writes the visible columns of all rows to sheetName of an .xlsx (or .xls) file. Append adds the
        /// sheet to an existing file (replacing a sheet of that name); Overlay and Excel write a new file.
        /// </summary>
        public void SaveToExcel(string path, string sheetName, ExportFileMode mode)
        {
            EndEdit();
            // The extension picks the format only for a new workbook; in Append mode
            // WorkbookFactory reads the existing file in whatever format it has.
            bool xls = Path.GetExtension(path).Equals(".xls", StringComparison.OrdinalIgnoreCase);
            IWorkbook wb;
            if (mode == ExportFileMode.Append && File.Exists(path))
                using (var fs = File.OpenRead(path)) wb = WorkbookFactory.Create(fs);
            else
                wb = xls ? (IWorkbook)new HSSFWorkbook() : new XSSFWorkbook();
            // A missing sheet name becomes "Sheet" plus one more than the current sheet count, so
            // a workbook with 2 sheets gets "Sheet3".
            string name = string.IsNullOrEmpty(sheetName) ? "Sheet" + (wb.NumberOfSheets + 1) : sheetName;
            int old = wb.GetSheetIndex(name);
            // A sheet with the same name is removed and then created again, which puts the new
            // sheet last.
            if (old >= 0) wb.RemoveSheetAt(old);
            var sheet = wb.CreateSheet(name);
            var cols = Enumerable.Range(0, Columns.Count).Where(c => Columns[c].Visible).ToList();
            // Converts pixel width to Excel's 1/256-character units, capped at 255 characters. For
            // 120 px: 120*256/7 = 4388, about 17 characters.
            for (int i = 0; i < cols.Count; i++) sheet.SetColumnWidth(i, Math.Min(255 * 256, Columns[cols[i]].Width * 256 / 7));
            int number = 0;
            for (int r = 0; r < Rows.Count; r++)
            {
                var row = Rows[r];
                // Counts only detail rows, so RowNumber cells show 1, 2, 3 over the records while
                // header and group rows do not advance it.
                if (row.Band == Band.Detail) number++;
                var xr = sheet.CreateRow(r);
                // Pixels are converted to points at 0.75 points per pixel.
                xr.HeightInPoints = row.Height * 0.75f;
                for (int i = 0; i < cols.Count; i++)
                {
                    // Skips rows that have fewer cells than the column index; the sheet column is
                    // the visible column's position, not the grid column index.
                    if (cols[i] >= row.Cells.Count) continue;
                    var cell = row.Cells[cols[i]];
                    var xc = xr.CreateCell(i);
                    var v = cell.Value;
                    if (cell.DrawMode == CellDrawMode.RowNumber && row.Band == Band.Detail) xc.SetCellValue(number);
                    else if (v is bool b) xc.SetCellValue(b);
                    else if (v is DateTime d) xc.SetCellValue(d.ToString("yyyy-MM-dd HH:mm:ss"));
                    else if (v != null && !(v is string) && TryNumber(v, out var n)) xc.SetCellValue(n);
                    else if (!(v is Image)) xc.SetCellValue(DisplayText(cell));
                }
            }
            // In Append mode the source file was already read and closed above, so it can be
            // overwritten here.
            using (var fs = File.Create(path)) wb.Write(fs);
        }

        public void Export(string path, string sheetName, ExportFileMode mode) => SaveToExcel(path, sheetName, mode);

        // ---- layout files ----
        /*
         * Grid layout file (the grid's own format), plain XML; every attribute is optional:
         *   <report readOnly="false" fixedColumns="1" allowOrder="true">
         *     <column name="Name" title="Name" width="120" visible="true" type="Text|Int|Number|DateTime|Image" />
         *     <header height="24"><cell value="Name" align="Center" readOnly="true" /> ...</header>   (one per header row)
         *     <group height="22" expression="[Field]"><cell formula="[Field]" /> ...</group>         (group header row)
         *     <detail height="22"><cell field="Name" format="N2" textFormat="Text|SingleLineEllipsis|WordWrap|MultiLine|Number"
         *             drawMode="Normal|CheckBox|Button|RowNumber" align="Near|Center|Far" readOnly="false" /> ...</detail>
         *   </report>
         * Opening a file replaces the columns, the row templates and the rows.
         */
        public void OpenGyrFile(string path)
        {
            var root = XDocument.Load(path).Root ?? throw new InvalidDataException("Empty layout file: " + path);
            // A returns the attribute text or a default; E parses an enum without regard to case
            // and falls back to its default when the attribute is missing or unknown.
            string A(XElement e, string n, string d = "") => (string)e.Attribute(n) ?? d;
            T E<T>(XElement e, string n, T d) where T : struct => Enum.TryParse(A(e, n), true, out T v) ? v : d;
            // BeginUpdate and EndUpdate bracket the whole reload, and the finally block ensures
            // EndUpdate runs even if parsing throws.
            BeginUpdate();
            try
            {
                CurrentCell = null;
                // The old data is dropped along with the old layout; detail rows appear only after
                // a later DataBind.
                DataSource = null;
                // A missing readOnly means true. bool.Parse accepts only "true" or "false" (in any
                // case) and throws on anything else.
                ReadOnly = bool.Parse(A(root, "readOnly", "true"));
                FixedColumnCount = int.Parse(A(root, "fixedColumns", "0"), CultureInfo.InvariantCulture);
                AllowOrder = bool.Parse(A(root, "allowOrder", "true"));
                Columns.Clear(); HeaderRows.Clear(); DetailRows.Clear(); GroupHeaderRows.Clear(); GroupInfos.Clear();
                foreach (var c in root.Elements("column"))
                    Columns.Add(new Column
                    {
                        Name = A(c, "name"), ColumnName = A(c, "title", A(c, "name")), Width = int.Parse(A(c, "width", "75"), CultureInfo.InvariantCulture),
                        Visible = bool.Parse(A(c, "visible", "true")), CellValueType = E(c, "type", ColumnValueType.Text)
                    });
                foreach (var re in root.Elements())
                {
                    // Elements are read in document order, so header, group and detail rows keep
                    // their file order within each kind; other element names are ignored.
                    var target = re.Name == "header" ? HeaderRows : re.Name == "detail" ? DetailRows : re.Name == "group" ? GroupHeaderRows : null;
                    if (target == null) continue;
                    var row = new Row { Height = int.Parse(A(re, "height", "22"), CultureInfo.InvariantCulture) };
                    foreach (var c in re.Elements("cell"))
                        row.Cells.Add(new Cell
                        {
                            Value = (string)c.Attribute("value"), DataField = A(c, "field"), FormatString = A(c, "format"), FormulaExpression = A(c, "formula"),
                            TextFormat = E(c, "textFormat", TextFormat.Text), DrawMode = E(c, "drawMode", CellDrawMode.Normal),
                            Alignment = E(c, "align", StringAlignment.Near), ReadOnly = bool.Parse(A(c, "readOnly", "true"))
                        });
                    target.Add(row);
                    // Each group element also adds a GroupInfo, so GroupInfos follows
                    // GroupHeaderRows. DataBind groups only by the first of these but emits every
                    // group header template.
                    if (target == GroupHeaderRows) GroupInfos.Add(new GroupInfo { GroupExpression = A(re, "expression") });
                }
                _rows = new RowCollection(this, null);
                _dirtyHeaders = true;
                IsLoadDetailRowsInitialize = false;
            }
            finally { EndUpdate(); }
        }

        /// <summary>
        /// OpenFile and Open are further names for OpenGyrFile.
        /// </summary>
        public void OpenFile(string path) => OpenGyrFile(path);
        public void Open(string path) => OpenGyrFile(path);
    }
}

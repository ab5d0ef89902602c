/*
 * Implements the report control. It keeps one main row list of header rows followed by body rows,
 * lays it out, paints it with GDI+, and handles mouse, keyboard and in-place editing. HeaderRows,
 * DetailRows and GroupHeaderRows act as templates: NewRow clones their first row into the main
 * list. Any change to HeaderRows marks the list dirty, so the Rows getter rebuilds it with the
 * current headers on top. Layout is computed on demand: RowTops keeps header rows still and
 * scrolls body rows, ColumnSpan scrolls all but the fixed columns, and CellBounds widens merged
 * cells. Painting, hit testing and editing all build on these. Edits open a child control over the
 * cell and are committed by EndEdit, which scrolling, clicking and sorting call first.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Drarelin.Library.Drawing;

namespace Reporting
{
    /// <summary>
    /// Setting CurrentCell invalidates the control directly, so it repaints even while BeginUpdate
    /// holds Redraw back; DeleteRows clears GroupNodes.
    /// </summary>
    public class ReportBase : ScrollableControl
    {
        private Cell _currentCell;
        public Cell CurrentCell
        {
            get => _currentCell;
            set { _currentCell = value; Invalidate(); }
        }
        public List<GroupInfo> GroupInfos { get; } = new List<GroupInfo>();
        /// <summary>The group header rows made by the last DataBind.</summary>
        public List<Row> GroupNodes { get; } = new List<Row>();
    }

    /// <summary>
    /// Banded report grid painted by itself: header rows (fixed at the top), then for each record the
    /// detail rows, headed by a group header row per group when GroupInfos and GroupHeaderRows are set.
    /// Rows holds the header rows themselves and copies of the detail/group templates.
    /// </summary>
    public partial class Report : ReportBase, ISupportInitialize
    {
        /// <summary>
        /// Nesting depth of BeginUpdate; while it is above zero, Redraw and UpdateScroll do
        /// nothing.
        /// </summary>
        private int _updating;
        /// <summary>
        /// True when HeaderRows has changed since the main list was last built; it starts true, so
        /// the first Rows access builds the list.
        /// </summary>
        private bool _dirtyHeaders = true;
        private RowCollection _rows;
        /// <summary>
        /// Remembering the previous headers lets EnsureRows tell them apart from body rows when
        /// HeaderRows changes.
        /// </summary>
        private List<Row> _fixed = new List<Row>();   // the header rows at the top of _rows
        /// <summary>
        /// The open in-place editor and the cell it edits; both are null when no edit is open.
        /// </summary>
        private Control _editor;
        private Cell _editCell;

        public Report()
        {
            // With UserPaint and double buffering, OnPaint draws everything; ResizeRedraw repaints
            // on resize, and Selectable lets the control take focus for key input.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw
                     | ControlStyles.UserPaint | ControlStyles.Selectable, true);
            BackColor = Color.White;
            AutoScroll = true;
            // The main list forces no band, while the three template collections force their band
            // on each row added to them.
            _rows = new RowCollection(this, null);
            HeaderRows = new RowCollection(this, Band.Header);
            DetailRows = new RowCollection(this, Band.Detail);
            GroupHeaderRows = new RowCollection(this, Band.GroupHeader);
        }

        public ColumnCollection Columns { get; } = new ColumnCollection();
        public RowCollection HeaderRows { get; }
        public RowCollection DetailRows { get; }
        public RowCollection GroupHeaderRows { get; }
        /// <summary>
        /// Reading Rows first rebuilds the list if the header rows have changed; inside the class,
        /// _rows is used where that rebuild must not happen.
        /// </summary>
        public RowCollection Rows { get { EnsureRows(); return _rows; } }
        public int RowCount => Rows.Count;
        public int ColumnCount => Columns.Count;

        public bool ReadOnly { get; set; } = true;
        public bool AllowOrder { get; set; } = true;
        public bool AllowResizeRows { get; set; }
        public bool AllowUserToResizeRows { get; set; }
        public bool AllowUserDropColumn { get; set; }
        public bool ResizeColumns { get; set; }
        public bool ResizeRows { get; set; }
        public bool ShowFixedLine { get; set; } = true;
        public bool ShowGroupExpand { get; set; }
        public bool ShowSeriesHeader { get; set; }
        public Color BorderColor { get; set; } = Color.Silver;
        public Margins PrintMargins { get; set; } = new Margins(50, 50, 50, 50);
        public bool PrintLandscape { get; set; }
        public Margins PageMargins { get => PrintMargins; set => PrintMargins = value; }
        public bool PageLandscape { get => PrintLandscape; set => PrintLandscape = value; }
        public bool AllowColumnResize { get; set; }
        public bool AllowRowResize { get => AllowResizeRows; set => AllowResizeRows = value; }
        public bool HScrollVisible { get; set; } = true;
        public bool ShowToolBar { get; set; }
        /// <summary>The kind of each outline level of a grouped list (level -> type), kept for the caller.</summary>
        public IDictionary<byte, byte> LevelTypes { get; } = new Dictionary<byte, byte>();
        public int FixedColumnCount { get; set; }
        public int FixedColumns { get => FixedColumnCount; set => FixedColumnCount = value; }
        public int GroupTreeStyleColumnIndex { get; set; }
        public HKSelectType HKSelect { get; set; }
        public HKSelectType HKSelectType { get => HKSelect; set => HKSelect = value; }
        /// <summary>False holds back repainting, as BeginUpdate does.</summary>
        public bool Watch { get => _watch; set { _watch = value; Redraw(); } }
        private bool _watch = true;
        /// <summary>
        /// Set to true by AddRow and never reset in this class.
        /// </summary>
        public bool IsLoadDetailRowsInitialize { get; private set; }
        public Cell CurCell { get => CurrentCell; set => CurrentCell = value; }

        public event EventHandler<CellEventArgs> CellClick;
        public event EventHandler<CellEventArgs> CellDoubleClick;

        [IndexerName("Item")]
        public Cell this[int row, int col] => Rows[row].Cells[col];
        public Cell Cells(int row, int col) => this[row, col];
        public Cell Cells(int row, string column)
        {
            // Looks the column up by Name or ColumnName and throws when neither matches.
            var c = Columns[column] ?? throw new ArgumentException("No column " + column, nameof(column));
            return this[row, Columns.IndexOf(c)];
        }
        public Cell Cell(int row, int col) => this[row, col];
        public Cell GetCell(int row, int col) => this[row, col];

        // ---- rows ----
        internal void RowsChanged(RowCollection c)
        {
            // A change to the main list renumbers it; a change to HeaderRows only flags a rebuild,
            // which EnsureRows does lazily. Changes to DetailRows and GroupHeaderRows need
            // neither.
            if (c == _rows) Reindex();
            else if (c == HeaderRows) _dirtyHeaders = true;
        }

        private void EnsureRows()
        {
            if (!_dirtyHeaders) return;
            _dirtyHeaders = false;
            // The body is every row not in the previous header set, so old headers drop out and
            // the current HeaderRows go on top in their order.
            var body = _rows.Except(_fixed).ToList();
            _fixed = HeaderRows.ToList();
            _rows = new RowCollection(this, null);
            _rows.AddAll(HeaderRows.Concat(body));
            Reindex();
        }

        internal void Reindex()
        {
            // Each row's Index becomes its position in the main list, headers counted;
            // Cell.RowIndex and the indexer rely on it.
            for (int i = 0; i < _rows.Count; i++) _rows[i].Index = i;
            Redraw();
        }

        private Row NewRow(Band band)
        {
            // Header and GroupHeader use their own templates; any other band uses DetailRows.
            var tpl = band == Band.Header ? HeaderRows : band == Band.GroupHeader ? GroupHeaderRows : DetailRows;
            // Clones the first template row with its cells; with no template, the row starts
            // empty.
            var row = tpl.Count > 0 ? tpl[0].Clone() : new Row { Band = band };
            while (row.Cells.Count < Columns.Count) row.Cells.Add(new Cell { ReadOnly = false });
            return row;
        }

        /// <summary>Adds count rows of the band at the end; returns the index of the last one.</summary>
        public int AddRow(Band band, int count = 1)
        {
            for (int i = 0; i < count; i++) Rows.Add(NewRow(band));
            IsLoadDetailRowsInitialize = true;
            UpdateScroll();
            return Rows.Count - 1;
        }

        /// <summary>Inserts a row of the band before row index; returns its index.</summary>
        public int InsertRow(Band band, int row)
        {
            // Clamps into 0..Count: with 10 rows, InsertRow(band, 50) appends at 10, and a
            // negative index inserts at 0.
            row = Math.Max(0, Math.Min(row, Rows.Count));
            Rows.Insert(row, NewRow(band));
            UpdateScroll();
            return row;
        }

        public int InsertRow() => CurrentCell != null ? InsertRow(Band.Detail, CurrentCell.RowIndex) : AddRow(Band.Detail);

        public void RemoveRow(int row)
        {
            var r = Rows[row];
            // A bound DataRow that is still attached to its table is marked deleted there as well.
            if (r.DataItem is System.Data.DataRow dr && dr.RowState != System.Data.DataRowState.Detached) dr.Delete();
            // Clears the selection when it points into the row being removed, so CurrentCell is
            // not left on a removed row.
            if (CurrentCell?.OwningRow == r) CurrentCell = null;
            Rows.RemoveAt(row);
            UpdateScroll();
        }

        public void DeleteRow(int row) => RemoveRow(row);

        public void RemoveRows(int row, int count)
        {
            // Removes from the last index down so the indices still to be removed do not shift;
            // row 3 with count 2 removes 4, then 3.
            for (int i = row + count - 1; i >= row; i--) RemoveRow(i);
        }

        /// <summary>Removes all detail and group rows; the header rows stay.</summary>
        public void DeleteRows()
        {
            // Walks backwards for the same reason as RemoveRows, keeping every row for which
            // IsFixed holds.
            for (int i = Rows.Count - 1; i >= 0; i--) if (!IsFixed(Rows[i])) RemoveRow(i);
            GroupNodes.Clear();
        }

        public void ClearRows() => DeleteRows();

        public void DeleteLastRows()
        {
            // Removes only the bottom-most Detail row, then stops.
            for (int i = Rows.Count - 1; i >= 0; i--) if (Rows[i].Band == Band.Detail) { RemoveRow(i); return; }
        }

        public void AddColumns(int count)
        {
            for (int i = 0; i < count; i++)
            {
                Columns.Add(new Column());
                // Header rows sit both in HeaderRows and in the main list, so Distinct stops them
                // from getting two new cells. The templates get a cell too, so later NewRow copies
                // match, and using _rows avoids triggering a rebuild.
                foreach (var r in HeaderRows.Concat(DetailRows).Concat(GroupHeaderRows).Concat(_rows).Distinct())
                    r.Cells.Add(new Cell());
            }
            UpdateScroll();
        }

        public void SetColumnWidth(int col, int width) { Columns[col].Width = width; UpdateScroll(); }

        /// <summary>Sets the row high enough for its wrapped text, at least minHeight.</summary>
        public void AutoHeight(int row, float minHeight)
        {
            var r = Rows[row];
            float h = minHeight;
            using (var g = CreateGraphics())
                for (int c = 0; c < r.Cells.Count && c < Columns.Count; c++)
                {
                    var cell = r.Cells[c];
                    // Each cell's text is measured in its column width less 4 pixels (at least 1),
                    // plus 6 pixels. The row gets the tallest of these or minHeight, rounded up.
                    h = Math.Max(h, g.MeasureString(DisplayText(cell), cell.Font ?? Font, Math.Max(1, Columns[c].Width - 4)).Height + 6);
                }
            r.Height = (int)Math.Ceiling(h);
            UpdateScroll();
        }

        public void SetCurrentCell(Cell cell) { CurrentCell = cell; ScrollTo(cell); }
        public void ClearSelection() => CurrentCell = null;

        public void BeginUpdate() => _updating++;
        /// <summary>
        /// The count never drops below zero; scroll size and paint are always refreshed, but take
        /// effect only once no BeginUpdate is still open.
        /// </summary>
        public void EndUpdate() { if (_updating > 0) _updating--; UpdateScroll(); Redraw(); }
        void ISupportInitialize.BeginInit() => BeginUpdate();
        void ISupportInitialize.EndInit() => EndUpdate();

        /// <summary>
        /// Skipped while BeginUpdate is active or Watch is false.
        /// </summary>
        internal void Redraw() { if (_updating == 0 && Watch) Invalidate(); }

        // ---- sort and groups ----
        /// <summary>Sorts the records (the detail rows made from one record stay together) within each group.</summary>
        public void Sort(int col, SortOrder order)
        {
            // Commits any open edit first, so the edited value takes part in the order.
            EndEdit();
            var result = new List<Row>();
            var segment = new List<List<Row>>();
            void Flush()
            {
                // Each record is keyed by the value in column col of its first row, or null when
                // that row is shorter. OrderBy keeps equal keys in their old order, and Descending
                // then reverses the whole list, ties included.
                var sorted = segment.OrderBy(rec => rec[0].Cells.Count > col ? rec[0].Cells[col].Value : null, ValueComparer.Instance).ToList();
                if (order == SortOrder.Descending) sorted.Reverse();
                foreach (var rec in sorted) result.AddRange(rec);
                segment.Clear();
            }
            foreach (var r in Rows)
            {
                // Any non-detail row, whether header or group header, ends the current segment and
                // keeps its place, so records are sorted only between those rows.
                if (r.Band != Band.Detail) { Flush(); result.Add(r); continue; }
                var last = segment.LastOrDefault();
                // Consecutive detail rows with the same Record number (0 or more) form one record
                // and move together; rows with Record -1 each stand alone.
                if (last != null && r.Record >= 0 && last[0].Record == r.Record) last.Add(r);
                else segment.Add(new List<Row> { r });
            }
            Flush();
            // The list is rebuilt through AddAll, which skips RowsChanged, so Reindex runs once at
            // the end.
            _rows = new RowCollection(this, null);
            _rows.AddAll(result);
            Reindex();
        }

        /// <summary>Expands (true) or collapses (false) every group header row; one group level.</summary>
        public void ExpandedGroup(int level, bool expanded)
        {
            // Every group header row in the list gets the same state; ApplyGroups then hides or
            // shows the detail rows.
            foreach (var g in Rows.Where(r => r.Band == Band.GroupHeader)) g.Expanded = expanded;
            ApplyGroups();
        }
        public void ExpandGroup(int level, bool expanded) => ExpandedGroup(level, expanded);

        private void ApplyGroups()
        {
            // Detail rows before the first group header stay visible; after that, each group
            // header's Expanded decides whether the detail rows up to the next group header are
            // hidden.
            bool open = true;
            foreach (var r in Rows)
            {
                if (r.Band == Band.GroupHeader) open = r.Expanded;
                else if (r.Band == Band.Detail) r.Hidden = !open;
            }
            // A current cell in a row that has just been hidden is cleared.
            if (CurrentCell != null && CurrentCell.OwningRow.Hidden) CurrentCell = null;
            UpdateScroll();
            Redraw();
        }

        private sealed class ValueComparer : IComparer<object>
        {
            public static readonly ValueComparer Instance = new ValueComparer();
            public int Compare(object a, object b)
            {
                // Compares numerically when both sides are numbers, so "9" sorts before "10";
                // otherwise both are compared as current-culture strings, so "abc" against 5 is a
                // text comparison.
                if (TryNumber(a, out var x) && TryNumber(b, out var y)) return x.CompareTo(y);
                return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.CurrentCulture);
            }
        }

        internal static bool TryNumber(object v, out double d)
        {
            d = 0;
            // Null, DBNull and bool do not count as numbers here, so a bool column sorts as text.
            if (v == null || v is DBNull || v is bool) return false;
            if (v is IConvertible && !(v is string)) { try { d = Convert.ToDouble(v, CultureInfo.InvariantCulture); return true; } catch { return false; } }
            // Strings and any other values are parsed with NumberStyles.Any in the current
            // culture, which accepts signs, group separators and currency symbols.
            return double.TryParse(Convert.ToString(v), NumberStyles.Any, CultureInfo.CurrentCulture, out d);
        }

        // ---- layout ----
        private bool IsFixed(Row r) => r.Band == Band.Header && HeaderRows.Contains(r);
        /// <summary>
        /// Rows that scroll and are shown: not fixed headers and not in a collapsed group.
        /// </summary>
        private IEnumerable<Row> Body => Rows.Where(r => !IsFixed(r) && !r.Hidden);
        private int HeaderHeight => HeaderRows.Sum(r => r.Height);
        private int FixedCount => Math.Min(FixedColumnCount, Columns.Count);
        /// <summary>
        /// Total width of the visible fixed columns; FixedCount is capped at the column count.
        /// </summary>
        private int FixedWidth => Columns.Take(FixedCount).Where(c => c.Visible).Sum(c => c.Width);

        private void UpdateScroll()
        {
            if (_updating > 0) return;
            // The scroll area is the visible columns' total width by the header height plus all
            // shown body rows, each plus one pixel.
            AutoScrollMinSize = new Size(Columns.Where(c => c.Visible).Sum(c => c.Width) + 1, HeaderHeight + Body.Sum(r => r.Height) + 1);
        }

        /// <summary>Rows on screen with their top y, header rows first.</summary>
        private IEnumerable<KeyValuePair<Row, int>> RowTops()
        {
            int y = 0;
            foreach (var r in HeaderRows) { yield return new KeyValuePair<Row, int>(r, y); y += r.Height; }
            // Header rows are placed from y = 0 regardless of scrolling; body rows start beneath
            // them, offset by AutoScrollPosition.Y, which is zero or negative.
            y += AutoScrollPosition.Y;
            foreach (var r in Body) { yield return new KeyValuePair<Row, int>(r, y); y += r.Height; }
        }

        private Rectangle ColumnSpan(int c0, int c1)
        {
            // Scrolled columns shift by AutoScrollPosition.X, and their left edge is clamped to
            // FixedWidth. With widths 50, 75, 75, one fixed column and a 60-pixel scroll, column 1
            // runs from -10 to 65, so its span is 50 to 65, width 15.
            int x = 0, left = -1, right = 0, sx = AutoScrollPosition.X;
            for (int c = 0; c < Columns.Count; c++)
            {
                if (!Columns[c].Visible) continue;
                if (c == FixedCount) x += sx;
                int cx = c < FixedCount ? x : Math.Max(x, FixedWidth);
                if (c >= c0 && c <= c1) { if (left < 0) left = cx; right = x + Columns[c].Width; }
                x += Columns[c].Width;
            }
            // Empty when no visible column lies between c0 and c1; only X and Width are set, and
            // the caller supplies Y and height.
            return left < 0 ? Rectangle.Empty : new Rectangle(left, 0, Math.Max(0, right - left), 0);
        }

        private Rectangle CellBounds(Cell cell, int top)
        {
            int r0 = 0, r1 = 0, c = cell.ColumnIndex, c0 = c, c1 = c;
            if (cell.IsMerge)
            {
                c0 = c + cell.MergeStartColumnIndexDiffer; c1 = c + cell.MergeEndColumnIndexDiffer;
                r0 = cell.MergeStartRowIndexDiffer; r1 = cell.MergeEndRowIndexDiffer;
            }
            var span = ColumnSpan(c0, c1);
            int y = top, h = cell.OwningRow.Height, idx = cell.RowIndex;
            // Rows above are added down to the start offset and rows below up to the end offset,
            // skipping indices outside the list. With 22-pixel rows, top 100, start -1 and end 1
            // give y 78 and height 66.
            for (int i = -1; i >= r0; i--) if (idx + i >= 0) { y -= Rows[idx + i].Height; h += Rows[idx + i].Height; }
            for (int i = 1; i <= r1; i++) if (idx + i < Rows.Count) h += Rows[idx + i].Height;
            return new Rectangle(span.X, y, span.Width, h);
        }

        private Cell HitTest(Point p, out Rectangle bounds)
        {
            bounds = Rectangle.Empty;
            int hh = HeaderHeight;
            foreach (var kv in RowTops())
            {
                bool header = IsFixed(kv.Key);
                // Inside the header band, only header rows can be hit, even where scrolled body
                // rows lie beneath.
                if (!header && p.Y < hh) continue;
                if (p.Y < kv.Value || p.Y >= kv.Value + kv.Key.Height) continue;
                for (int c = 0; c < kv.Key.Cells.Count && c < Columns.Count; c++)
                {
                    var b = CellBounds(kv.Key.Cells[c], kv.Value);
                    // Skips cells with no width, and scrolled cells at a point covered by the
                    // fixed columns.
                    if (b.Width <= 0 || p.X < b.Left || p.X >= b.Right || c >= FixedCount && p.X < FixedWidth) continue;
                    // The first cell in column order whose bounds hold the point wins, so a merged
                    // cell anchored further left catches clicks over the columns it spans.
                    bounds = b; return kv.Key.Cells[c];
                }
            }
            return null;
        }

        private void ScrollTo(Cell cell)
        {
            if (cell == null || IsFixed(cell.OwningRow)) return;
            int y = 0;
            // y becomes the row's offset within the shown body rows.
            foreach (var r in Body) { if (r == cell.OwningRow) break; y += r.Height; }
            int view = ClientSize.Height - HeaderHeight, sy = -AutoScrollPosition.Y;
            // Scrolls as little as possible: a row above the view becomes its top row, and a row
            // below becomes its bottom row. With y 200, height 22, a 150-pixel view and no scroll,
            // sy becomes 72.
            if (y < sy) sy = y; else if (y + cell.OwningRow.Height > sy + view) sy = y + cell.OwningRow.Height - view;
            // AutoScrollPosition reads back negative but is set with positive offsets, hence the
            // negated X.
            AutoScrollPosition = new Point(-AutoScrollPosition.X, Math.Max(0, sy));
        }

        // ---- painting ----
        internal string DisplayText(Cell cell)
        {
            var v = cell.Value;
            if (v == null || v is DBNull) return "";
            string f = cell.FormatString ?? "";
            // With the Number format, a value that cannot format itself, such as the string
            // "1234.5", becomes a double so a FormatString like N2 applies.
            if (cell.TextFormat == TextFormat.Number && f != "" && !(v is IFormattable) && TryNumber(v, out var d)) v = d;
            // A FormatString containing "{0" is used as a composite format, e.g. "{0} kg";
            // otherwise it is passed to IFormattable values.
            if (f.Contains("{0")) return string.Format(f, v);
            if (f != "" && v is IFormattable fv) return fv.ToString(f, CultureInfo.CurrentCulture);
            return Convert.ToString(v, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// True for true, any non-zero number, and strings bool.TryParse reads as true; everything
        /// else, null included, is unchecked.
        /// </summary>
        internal static bool IsChecked(object v)
        {
            if (v is bool b) return b;
            if (TryNumber(v, out var d)) return d != 0;
            return bool.TryParse(Convert.ToString(v), out var t) && t;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            var g = e.Graphics;
            g.Clear(BackColor);
            int hh = HeaderHeight;
            var numbers = new Dictionary<Row, int>();
            // Detail rows are numbered 1, 2, 3 in list order, hidden ones included, for RowNumber
            // cells.
            foreach (var r in Rows) if (r.Band == Band.Detail) numbers[r] = numbers.Count + 1;
            var merged = new List<KeyValuePair<Cell, int>>();
            using (var pen = new Pen(BorderColor))
            {
                var all = RowTops().ToList();
                // body rows first, clipped below the header; header rows over them
                foreach (var pass in new[] { false, true })
                {
                    // The first pass paints body rows clipped below the header band; the second
                    // paints the header rows above them.
                    g.SetClip(pass ? new Rectangle(0, 0, Width, hh) : new Rectangle(0, hh, Width, Math.Max(0, Height - hh)));
                    foreach (var kv in all)
                    {
                        var row = kv.Key;
                        if (IsFixed(row) != pass) continue;
                        // Skips rows lying wholly above or below the control.
                        if (kv.Value > Height || kv.Value + row.Height < 0) continue;
                        numbers.TryGetValue(row, out int number);
                        // scrolled columns first, then the fixed ones over them
                        for (int k = 0; k < 2; k++)
                            for (int c = 0; c < row.Cells.Count && c < Columns.Count; c++)
                            {
                                // Pass k = 0 paints scrolled columns and k = 1 the fixed ones, so
                                // fixed cells cover the scrolled cells that slide under them.
                                if ((c < FixedCount) != (k == 1) || !Columns[c].Visible) continue;
                                var cell = row.Cells[c];
                                // Merged cells are held back and drawn after the rest of the pass,
                                // so they cover the neighbours they span; they get no row number.
                                if (cell.IsMerge) { merged.Add(new KeyValuePair<Cell, int>(cell, kv.Value)); continue; }
                                PaintCell(g, pen, cell, CellBounds(cell, kv.Value), number);
                            }
                    }
                    foreach (var m in merged) PaintCell(g, pen, m.Key, CellBounds(m.Key, m.Value), 0);
                    merged.Clear();
                }
                g.ResetClip();
                // The divider after the fixed columns runs from the header bottom to the end of
                // the last laid out row, or to the control's bottom if that comes first.
                if (ShowFixedLine && FixedCount > 0 && all.Count > 0) g.DrawLine(Pens.Gray, FixedWidth - 1, hh, FixedWidth - 1, Math.Min(Height, all[all.Count - 1].Value + all[all.Count - 1].Key.Height));
            }
            base.OnPaint(e);
        }

        private void PaintCell(Graphics g, Pen pen, Cell cell, Rectangle r, int number)
        {
            if (r.Width <= 0) return;
            var row = cell.OwningRow;
            // In Row select mode, every cell in the current cell's row is highlighted, except in
            // header rows.
            bool current = CurrentCell != null && (CurrentCell == cell || HKSelect == HKSelectType.Row && CurrentCell.OwningRow == row && row.Band != Band.Header);
            // Background order: selection highlight, then the cell's own colour, then a default
            // for the row's band.
            var back = current ? SystemColors.Highlight : !cell.BackColor.IsEmpty ? cell.BackColor
                     : row.Band == Band.Header ? SystemColors.Control : row.Band == Band.GroupHeader ? Color.AliceBlue : BackColor;
            var fore = current ? SystemColors.HighlightText : !cell.ForeColor.IsEmpty ? cell.ForeColor : ForeColor;
            using (var bb = new SolidBrush(back)) g.FillRectangle(bb, r);
            g.DrawRectangle(pen, r.X, r.Y, r.Width - 1, r.Height - 1);
            // RowNumber shows the number only on Detail rows; on other rows the cell's text is
            // drawn.
            var text = cell.DrawMode == CellDrawMode.IsHidden ? "" : cell.DrawMode == CellDrawMode.RowNumber && row.Band == Band.Detail ? number.ToString() : DisplayText(cell);
            var tr = Rectangle.Inflate(r, -3, -2);
            if (row.Band == Band.GroupHeader && ShowGroupExpand && cell.ColumnIndex == GroupTreeStyleColumnIndex)
            {
                // Draws a 9-pixel box centred vertically with a minus sign, adds a vertical stroke
                // when the group is collapsed, and moves the text 13 pixels right.
                var box = new Rectangle(tr.X, r.Y + (r.Height - 9) / 2, 9, 9);
                g.DrawRectangle(Pens.Gray, box);
                g.DrawLine(Pens.Black, box.X + 2, box.Y + 4, box.X + 6, box.Y + 4);
                if (!row.Expanded) g.DrawLine(Pens.Black, box.X + 4, box.Y + 2, box.X + 4, box.Y + 6);
                tr = new Rectangle(tr.X + 13, tr.Y, Math.Max(0, tr.Width - 13), tr.Height);
            }
            if (cell.DrawMode == CellDrawMode.CheckBox)
            {
                // a header check box may carry a caption as its value
                string label = row.Band == Band.Header && !(cell.Value is bool) && !TryNumber(cell.Value, out _) ? text : "";
                var state = IsChecked(cell.Value) ? CheckState.Checked : CheckState.Unchecked;
                Renderer.DrawReportCheckBox(g, r, state, 0, fore, Color.Gray, label, cell.Alignment);
                Renderer.DrawReportCheckBoxTxt(g, r, label, cell.Font ?? Font, fore, cell.Alignment);
                return;
            }
            if (cell.DrawMode == CellDrawMode.Button || cell.EditType == typeof(ButtonEditor))
                Renderer.DrawRibbonButton(g, Rectangle.Inflate(r, -1, -1), 0);
            // An Image value is drawn scaled into the text area instead of any text.
            if (cell.Value is Image img) { g.DrawImage(img, FitImage(img, tr)); return; }
            var sf = new StringFormat { LineAlignment = cell.LineAlignment, Trimming = StringTrimming.EllipsisCharacter };
            // Number-format cells left at Near alignment are drawn right-aligned.
            sf.Alignment = cell.TextFormat == TextFormat.Number && cell.Alignment == StringAlignment.Near ? StringAlignment.Far : cell.Alignment;
            // Only WordWrap and MultiLine text may wrap; other formats stay on one line and are
            // trimmed with an ellipsis.
            if (cell.TextFormat != TextFormat.WordWrap && cell.TextFormat != TextFormat.MultiLine) sf.FormatFlags |= StringFormatFlags.NoWrap;
            using (var fb = new SolidBrush(fore)) g.DrawString(text, cell.Font ?? Font, fb, tr, sf);
            sf.Dispose();
        }

        private static Rectangle FitImage(Image img, Rectangle r)
        {
            // Shrinks to fit but never enlarges, then centres: a 100 by 50 image in a 40 by 40 box
            // scales by 0.4 to 40 by 20, placed 10 pixels down.
            float s = Math.Min(1f, Math.Min(r.Width / (float)img.Width, r.Height / (float)img.Height));
            int w = (int)(img.Width * s), h = (int)(img.Height * s);
            return new Rectangle(r.X + (r.Width - w) / 2, r.Y + (r.Height - h) / 2, w, h);
        }

        /// <summary>
        /// The editor's bounds are fixed when it opens, so scrolling commits and removes it before
        /// the cells move.
        /// </summary>
        protected override void OnScroll(ScrollEventArgs se) { EndEdit(); base.OnScroll(se); Invalidate(); }
        protected override void OnMouseWheel(MouseEventArgs e) { EndEdit(); base.OnMouseWheel(e); Invalidate(); }

        // ---- input ----
        private bool CanEdit(Cell cell) => !ReadOnly && !cell.ReadOnly;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            // Each mouse press takes focus and commits any open edit before the click is handled.
            Focus();
            EndEdit();
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            var cell = HitTest(e.Location, out var b);
            if (cell == null) return;
            var row = cell.OwningRow;
            bool wasCurrent = CurrentCell == cell;
            // On a group header, a click within 16 pixels of the left edge of the tree column
            // toggles that group.
            if (row.Band == Band.GroupHeader && ShowGroupExpand && cell.ColumnIndex == GroupTreeStyleColumnIndex && e.X < b.X + 16)
            {
                row.Expanded = !row.Expanded;
                ApplyGroups();
            }
            else if (row.Band == Band.Header && AllowOrder && row == HeaderRows.LastOrDefault() && cell.DrawMode != CellDrawMode.CheckBox && !CanEdit(cell))
            {
                // Clicking a non-editable cell of the last header row sorts by its column.
                // Clicking again on the ascending column turns it descending, and any other column
                // starts ascending.
                int col = cell.ColumnIndex;
                var order = _sortColumn == col && _sortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
                _sortColumn = col; _sortOrder = order;
                Sort(col, order);
            }
            else if (cell.DrawMode == CellDrawMode.CheckBox && CanEdit(cell))
                cell.Value = ToggleValue(cell.Value);
            // The hit cell becomes current after any toggle or sort, and CellClick fires for every
            // click that hits a cell.
            CurrentCell = cell;
            CellClick?.Invoke(this, new CellEventArgs(cell));
            // Clicking the cell that was already current opens the editor, so the first click
            // selects and the second edits.
            if (wasCurrent && CanEdit(cell) && cell.DrawMode != CellDrawMode.CheckBox) BeginEdit(cell, b);
        }
        /// <summary>
        /// Column and direction of the last header-click sort; the column is -1 before any sort.
        /// </summary>
        private int _sortColumn = -1;
        private SortOrder _sortOrder;

        private static object ToggleValue(object v)
        {
            bool on = !IsChecked(v);
            // bool, null, DBNull and string values toggle to a bool; other types get 1 or 0
            // converted to their own type, so an int 0 becomes 1.
            if (v is bool || v == null || v is DBNull || v is string) return on;
            return Convert.ChangeType(on ? 1 : 0, v.GetType(), CultureInfo.InvariantCulture);
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            var cell = HitTest(e.Location, out _);
            // Double clicks on fixed header rows are ignored.
            if (cell == null || IsFixed(cell.OwningRow)) return;
            CurrentCell = cell;
            CellDoubleClick?.Invoke(this, new CellEventArgs(cell));
        }

        /// <summary>
        /// Arrow keys are claimed as input keys so they reach OnKeyDown instead of moving focus.
        /// </summary>
        protected override bool IsInputKey(Keys keyData) =>
            (keyData & Keys.KeyCode) is Keys.Up or Keys.Down or Keys.Left or Keys.Right || base.IsInputKey(keyData);

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            var cur = CurrentCell;
            if (cur == null) return;
            int r = cur.RowIndex, c = cur.ColumnIndex;
            switch (e.KeyCode)
            {
                // Up and Down step over hidden rows; Left and Right move one cell.
                case Keys.Up: do r--; while (r >= 0 && Rows[r].Hidden); break;
                case Keys.Down: do r++; while (r < Rows.Count && Rows[r].Hidden); break;
                case Keys.Left: c--; break;
                case Keys.Right: c++; break;
                case Keys.F2:
                case Keys.Enter:
                    // F2 or Enter opens the editor at the current cell's laid out bounds when the
                    // cell is editable and not a check box.
                    if (CanEdit(cur) && cur.DrawMode != CellDrawMode.CheckBox)
                        foreach (var kv in RowTops()) if (kv.Key == cur.OwningRow) BeginEdit(cur, CellBounds(cur, kv.Value));
                    return;
                default: return;
            }
            // Moves only when the target row and cell exist, and scrolls the new current cell into
            // view; the key counts as handled even when nothing moved.
            if (r >= 0 && r < Rows.Count && c >= 0 && c < Rows[r].Cells.Count) SetCurrentCell(Rows[r].Cells[c]);
            e.Handled = true;
        }

        // ---- editing ----
        private void BeginEdit(Cell cell, Rectangle bounds)
        {
            EndEdit();
            // Editors are chosen in this order: a combo box when the cell names a data source, an
            // instance of a Control EditType, no editor for buttons, otherwise a TextBox.
            var src = CellDataSource.FirstOrDefault(s => s.Name == cell.DataSourceName && cell.DataSourceName != "");
            Control ed;
            if (src != null)
            {
                var cb = new ComboBox { DropDownStyle = ComboBoxStyle.DropDown };
                // The combo lists each record's DisplayMember text; EndEdit stores the editor's
                // text, so the cell receives that text.
                foreach (var item in Records(src.DataSource)) cb.Items.Add(Convert.ToString(GetField(item, src.DisplayMember ?? "")));
                ed = cb;
            }
            else if (cell.EditType != null && typeof(Control).IsAssignableFrom(cell.EditType) && cell.EditType != typeof(ButtonEditor))
                ed = (Control)Activator.CreateInstance(cell.EditType);
            else if (cell.EditType == typeof(ButtonEditor) || cell.DrawMode == CellDrawMode.Button)
                return;
            else
                ed = new TextBox { BorderStyle = BorderStyle.None, Multiline = cell.TextFormat == TextFormat.MultiLine };
            ed.Font = cell.Font ?? Font;
            ed.Text = cell.Value == null || cell.Value is DBNull ? "" : Convert.ToString(cell.Value, CultureInfo.CurrentCulture);
            // Inset by one pixel so the cell border stays visible around the editor.
            ed.Bounds = Rectangle.Inflate(bounds, -1, -1);
            ed.KeyDown += (s, k) =>
            {
                // Escape discards the edit; Enter commits and returns focus to the report, except
                // in a multi-line TextBox, where it adds a line.
                if (k.KeyCode == Keys.Escape) { CancelEdit(); k.Handled = true; }
                else if (k.KeyCode == Keys.Enter && !(ed is TextBox t && t.Multiline)) { EndEdit(); Focus(); k.Handled = true; }
            };
            // Leaving the editor also commits.
            ed.Leave += (s, a) => EndEdit();
            _editCell = cell; _editor = ed;
            Controls.Add(ed);
            ed.Focus();
        }

        private void CancelEdit()
        {
            var ed = _editor;
            _editor = null; _editCell = null;
            // The cell keeps its old value; only the editor is removed.
            if (ed != null) { Controls.Remove(ed); ed.Dispose(); Focus(); }
        }

        /// <summary>Commits the open cell edit, if any.</summary>
        public void EndEdit()
        {
            var ed = _editor; var cell = _editCell;
            if (ed == null) return;
            // Clearing the fields before the control is removed means a re-entrant call, such as
            // from the editor's Leave handler, finds no editor and returns.
            _editor = null; _editCell = null;
            var col = cell.OwningColumn;
            string text = ed.Text;
            // The default result is the raw text, so an empty edit stores an empty string.
            object v = text;
            // Int and Number columns store parsed numbers, and Int truncates, so "12.7" becomes
            // 12. Otherwise a non-string old value's type is the conversion target, and if
            // conversion fails the text is stored.
            if (col != null && (col.CellValueType == ColumnValueType.Number || col.CellValueType == ColumnValueType.Int) && TryNumber(text, out var d))
                v = col.CellValueType == ColumnValueType.Int ? (object)(int)d : d;
            else if (cell.Value != null && !(cell.Value is string) && text != "")
                try { v = Convert.ChangeType(text, cell.Value.GetType(), CultureInfo.CurrentCulture); } catch (Exception) { v = text; }
            // Setting Value repaints the report.
            cell.Value = v;
            Controls.Remove(ed);
            ed.Dispose();
        }
    }
}

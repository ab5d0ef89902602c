/*
 * Defines the object model a Report works on: enums for bands, drawing and text modes, plus
 * columns, cells, rows and their collections. The collections set up ownership as items are added.
 * CellCollection sets each cell's OwningRow, and RowCollection sets each row's Owner and, for a
 * band-specific collection, its Band, then notifies the report through RowsChanged. A cell gets
 * its row index, column index, column and report through that chain, so a cell not yet in a row
 * reports -1 indices and no report. Setting Cell.Value asks the owning report to repaint.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Drawing;
using System.Windows.Forms;
using Reporting.Library;

namespace Reporting
{
    // Enum members with the same value are the names different callers use for one band.
    public enum Band
    {
        Header = 1, Head = Header, PageHeader = Header,
        GroupHeader = 2, GroupRow = GroupHeader, GroupBand = GroupHeader, Level = GroupHeader,
        Summary = 3, Footer = Summary,
        Detail = 4, Data = Detail, Body = Detail, DataBand = Detail, ItemBand = Detail, fkTH = Detail
    }

    /// <summary>
    /// Report.PaintCell reads these: CheckBox draws a check box from the value, RowNumber shows the
    /// detail row's running number, Button draws a button face, and IsHidden draws no text.
    /// </summary>
    public enum CellDrawMode { Normal = 0, CheckBox = 1, Button = 2, RowNumber = 3, Custom = 4, Rect = 5, IsHidden = 6 }

    /// <summary>
    /// Number makes DisplayText parse string values so FormatString applies, and right-aligns Near
    /// text; WordWrap and MultiLine let drawn text wrap, and MultiLine also makes the edit TextBox
    /// multi-line.
    /// </summary>
    public enum TextFormat { Text = 0, SingleLineEllipsis = 1, WordWrap = 2, MultiLine = 3, EditControl = 4, Number = 5 }

    /// <summary>How an image fills its cell.</summary>
    public enum ImageFillMode { Stretch = 0 }

    /// <summary>
    /// Int and Number make EndEdit store a parsed edit as int or double; Numeric is the same value
    /// as Number.
    /// </summary>
    public enum ColumnValueType { Text = 0, Int = 1, Number = 2, Numeric = Number, DateTime = 3, Image = 4 }

    /// <summary>
    /// Row highlights every cell of the current cell's row except in header rows; Cell highlights
    /// only the current cell.
    /// </summary>
    public enum HKSelectType { Cell = 0, Row = 1 }

    public enum ExportFileMode { Overlay = 0, Append = 1, Excel = 2 }

    public class CellEventArgs : EventArgs
    {
        public CellEventArgs(Cell cell) { Cell = cell; }
        public Cell Cell { get; }
    }

    /// <summary>Groups the detail rows by the value of GroupExpression, written "[Field]".</summary>
    public class GroupInfo
    {
        public string Name { get; set; } = "";
        public string GroupExpression { get; set; } = "";
        public bool IncludeGroupHeader { get; set; } = true;
    }

    /// <summary>A named list (DataTable or list) that cells refer to by DataSourceName; edited through a drop-down.</summary>
    public class CellDataSource
    {
        /// <summary>
        /// BeginEdit fills its drop-down with the DisplayMember text of each record in DataSource
        /// when a cell's DataSourceName matches Name.
        /// </summary>
        public CellDataSource(string name, object dataSource, object filter, string displayMember, string valueMember)
        {
            Name = name; DataSource = dataSource; Filter = filter; DisplayMember = displayMember; ValueMember = valueMember;
        }
        public string Name { get; set; }
        public object DataSource { get; set; }
        public object Filter { get; set; }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
    }

    /// <summary>Cell editor type: a cell whose EditType is ButtonEditor is drawn as a button and only raises CellClick.</summary>
    public class ButtonEditor : Button { }

    public class Column
    {
        /// <summary>
        /// Width in pixels, 75 by default; Size reads and writes the same value.
        /// </summary>
        public int Width { get; set; } = 75;
        public int Size { get => Width; set => Width = value; }
        public string Name { get; set; } = "";
        public string ColumnName { get; set; } = "";
        public bool Visible { get; set; } = true;
        public ColumnValueType CellValueType { get; set; }
        public ColumnValueType ValueType { get => CellValueType; set => CellValueType = value; }
    }

    public class Cell
    {
        public ImageFillMode ImageFillMode { get; set; }
        private object _value;
        public object Value
        {
            get => _value;
            // The report repaints only when the cell belongs to a row inside a report; a free cell
            // just stores the value.
            set { _value = value; Report?.Redraw(); }
        }
        public Font Font { get; set; }
        public StringAlignment Alignment { get; set; }
        public StringAlignment LineAlignment { get; set; } = StringAlignment.Center;
        public Color BackColor { get; set; }
        public Color Color { get => BackColor; set => BackColor = value; }
        /// <summary>
        /// Style properties live on the cell itself, so CellStyle returns the same object.
        /// </summary>
        public Cell CellStyle => this;
        public Color ForeColor { get; set; }
        /// <summary>
        /// Cells start read-only, but the padding cells that Report.NewRow adds are created
        /// editable.
        /// </summary>
        public bool ReadOnly { get; set; } = true;
        public string DataField { get; set; } = "";
        public string DataSourceName { get; set; } = "";
        public TextFormat TextFormat { get; set; }
        public CellDrawMode DrawMode { get; set; }
        public CellDrawMode CellDrawMode { get => DrawMode; set => DrawMode = value; }
        public string FormatString { get; set; } = "";
        public string Expression { get; set; } = "";
        /// <summary>On a group header: "[Field]" takes the field of the group's first record, "Count([Field])" the record count.</summary>
        public string FormulaExpression { get; set; } = "";
        public bool IsMerge { get; set; }
        /// <summary>
        /// These offsets are relative to this cell's row and column. When IsMerge is set,
        /// Report.CellBounds spans from RowIndex plus the start offset to RowIndex plus the end
        /// offset, and likewise for columns.
        /// </summary>
        public int MergeStartRowIndexDiffer { get; set; }
        public int MergeEndRowIndexDiffer { get; set; }
        public int MergeStartColumnIndexDiffer { get; set; }
        public int MergeEndColumnIndexDiffer { get; set; }
        /// <summary>
        /// EditType chooses the editor in BeginEdit: a Control type is created as the editor, and
        /// ButtonEditor opens none.
        /// </summary>
        public Type EditType { get; set; }
        public object Tag { get; set; }
        public string ToolTipText { get; set; } = "";

        public Row OwningRow { get; internal set; }
        public Row OwnerRow => OwningRow;
        public Row Row => OwningRow;
        public int RowIndex => OwningRow?.Index ?? -1;
        /// <summary>
        /// Found by searching the owning row's Cells, so it is a linear scan, and it is -1 for a
        /// cell with no row.
        /// </summary>
        public int ColumnIndex => OwningRow?.Cells.IndexOf(this) ?? -1;
        public int Col => ColumnIndex;
        public Position Position => new Position(RowIndex, ColumnIndex);
        public Column OwningColumn
        {
            // The column at the cell's index in its row; null when the cell has no report or its
            // row has more cells than the report has columns.
            get { var r = Report; int c = ColumnIndex; return r != null && c >= 0 && c < r.Columns.Count ? r.Columns[c] : null; }
        }
        /// <summary>The raw value of DataField in the bound record, or Value when the row is not bound.</summary>
        public object DataValue => OwningRow?.DataItem != null && DataField != "" ? Report.GetField(OwningRow.DataItem, DataField) : Value;

        internal Report Report => OwningRow?.Owner;
        /// <summary>
        /// A shallow copy: Value, Font and Tag are shared with the source, and OwningRow is cleared
        /// so the copy attaches to whichever row it is added to.
        /// </summary>
        internal Cell Clone() { var c = (Cell)MemberwiseClone(); c.OwningRow = null; return c; }
    }

    public class CellCollection : Collection<Cell>
    {
        private readonly Row _row;
        internal CellCollection(Row row) { _row = row; }
        public void AddRange(Cell[] cells) { foreach (var c in cells) Add(c); }
        /// <summary>
        /// Adding or replacing a cell through the collection is what sets its OwningRow.
        /// </summary>
        protected override void InsertItem(int index, Cell item) { item.OwningRow = _row; base.InsertItem(index, item); }
        protected override void SetItem(int index, Cell item) { item.OwningRow = _row; base.SetItem(index, item); }
    }

    public class Row
    {
        public Row() { Cells = new CellCollection(this); }
        public CellCollection Cells { get; }
        public int Height { get; set; } = 22;
        public Band Band { get; set; } = Band.Detail;
        public string GroupName { get; set; } = "";
        /// <summary>
        /// Stays -1 until Report.Reindex numbers the row within the report's full row list, header
        /// rows included.
        /// </summary>
        public int Index { get; internal set; } = -1;
        public object[] Values
        {
            get { var v = new object[Cells.Count]; for (int i = 0; i < v.Length; i++) v[i] = Cells[i].Value; return v; }
            set => SetValues(value);
        }
        public void SetValues(object[] values)
        {
            // Copies only as many values as both the array and the row hold; extra values or extra
            // cells are left alone.
            for (int i = 0; i < values.Length && i < Cells.Count; i++) Cells[i].Value = values[i];
        }

        public static explicit operator int(Row row) => row.Index;   // callers read Cell.Row as the row index

        /// <summary>
        /// Set by RowCollection when the row is added; Cell.Report reaches the report through it.
        /// </summary>
        internal Report Owner;
        internal object DataItem;      // bound record (DataRow or list item)
        internal int Record = -1;      // detail rows made from one record share it
        internal bool Expanded = true; // group header rows
        internal bool Hidden;          // detail rows of a collapsed group

        /// <summary>
        /// The copy keeps height, band and group name and clones the cells, but not DataItem,
        /// Record, Expanded or Hidden, so it starts unbound with index -1.
        /// </summary>
        internal Row Clone()
        {
            var r = new Row { Height = Height, Band = Band, GroupName = GroupName };
            foreach (var c in Cells) r.Cells.Add(c.Clone());
            return r;
        }
    }

    public class RowCollection : Collection<Row>
    {
        private readonly Report _owner;
        /// <summary>
        /// Set for the header, detail and group-header template collections, so every row added
        /// there takes that band; null for the report's main list, which keeps each row's own band.
        /// </summary>
        private readonly Band? _band;
        internal RowCollection(Report owner, Band? band) { _owner = owner; _band = band; }
        public void AddRange(Row[] rows) { foreach (var r in rows) Add(r); }
        /// <summary>
        /// Adds straight to the inner list without going through InsertItem: bands are not forced
        /// and RowsChanged is not called, so callers such as Sort and EnsureRows reindex
        /// afterwards.
        /// </summary>
        internal void AddAll(IEnumerable<Row> rows) { foreach (var r in rows) { r.Owner = _owner; Items.Add(r); } }
        protected override void InsertItem(int index, Row item)
        {
            if (_band.HasValue) item.Band = _band.Value;
            item.Owner = _owner;
            base.InsertItem(index, item);
            // Lets the report renumber its main list or mark the header rows for a rebuild.
            _owner.RowsChanged(this);
        }
        protected override void RemoveItem(int index) { base.RemoveItem(index); _owner.RowsChanged(this); }
        protected override void ClearItems() { base.ClearItems(); _owner.RowsChanged(this); }
    }

    public class ColumnCollection : Collection<Column>
    {
        public void AddRange(Column[] columns) { foreach (var c in columns) Add(c); }
        public Column this[string name]
        {
            // Returns the first column whose Name or ColumnName matches exactly; null when none
            // does.
            get { foreach (var c in this) if (c.Name == name || c.ColumnName == name) return c; return null; }
        }
    }
}

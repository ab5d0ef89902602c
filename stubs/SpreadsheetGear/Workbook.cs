// Stand-in for SpreadsheetGear's workbook API (Factory, IWorkbookSet, IWorkbook, IWorksheet, IRange, IFont,
// alignment and border enums, Drawing.Color, Data.SetDataFlags). Values and formulas are kept in an NPOI
// XSSF workbook and computed by its formula evaluator; cell formats are kept beside it, per cell.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Threading;
using NPOI.SS.UserModel;
using NPOI.SS.Util;
using NPOI.XSSF.UserModel;
using SpreadsheetGear.Data;

namespace SpreadsheetGear.Drawing
{
    public struct Color
    {
        public Color(byte a, byte r, byte g, byte b) { A = a; R = r; G = g; B = b; }
        public byte A { get; }
        public byte R { get; }
        public byte G { get; }
        public byte B { get; }
        public static implicit operator Color(System.Drawing.Color c) => new Color(c.A, c.R, c.G, c.B);
        public static implicit operator System.Drawing.Color(Color c) => System.Drawing.Color.FromArgb(c.A, c.R, c.G, c.B);
    }
}

namespace SpreadsheetGear.Data
{
    [Flags]
    public enum SetDataFlags { None = 0, NoColumnHeaders = 2 }
}

namespace SpreadsheetGear
{
    public enum HAlign { General, Left, Center, Right }
    public enum VAlign { Top, Center, Bottom }
    /// <summary>Any value but None draws a line round each cell.</summary>
    public enum LineStyle { None = 0, Continuous = 1 }
    public enum ReferenceStyle { A1 = 1 }

    public interface IWorkbookSet { void GetLock(); void ReleaseLock(); }
    public interface IWorkbook { IWorkbookSet WorkbookSet { get; } IWorksheet ActiveWorksheet { get; } }
    public interface IWorksheetWindowInfo { bool FreezePanes { get; set; } }
    public interface IWorksheet { IRange Cells { get; } }
    public interface IFont { string Name { get; set; } double Size { get; set; } bool Bold { get; set; } bool Italic { get; set; } Drawing.Color Color { get; set; } }
    public interface IInterior { Drawing.Color Color { get; set; } }
    public interface IBorders { LineStyle LineStyle { get; set; } }

    public interface IRange : IEnumerable
    {
        /// <summary>Cell at (row, column) counted from this range's top-left cell, 0-based.</summary>
        IRange this[int row, int column] { get; }
        IRange this[int row1, int column1, int row2, int column2] { get; }
        IRange Cells { get; }
        IRange Columns { get; }
        int Row { get; }
        int Column { get; }
        int CellCount { get; }
        string Address { get; }
        string GetAddress(bool rowAbsolute, bool columnAbsolute, ReferenceStyle referenceStyle, bool external, IRange relativeTo);
        object Value { get; set; }
        string Formula { get; set; }
        string Text { get; }
        string NumberFormat { get; set; }
        HAlign HorizontalAlignment { get; set; }
        VAlign VerticalAlignment { get; set; }
        bool WrapText { get; set; }
        IFont Font { get; }
        IInterior Interior { get; }
        IBorders Borders { get; }
        bool MergeCells { get; }
        IRange MergeArea { get; }
        void Merge();
        void UnMerge();
        IRange Offset(int rowOffset, int columnOffset);
        IRange Subtract(IRange range);
        void Select();
        void AutoFit();
        void CopyFromDataTable(DataTable dataTable, SetDataFlags flags);
    }

    public static class Factory
    {
        public static IWorkbook GetWorkbook() => new Workbook(null);
    }

    /// <summary>The lock that guards a workbook; changes made under it are reported when it is released.</summary>
    internal class WorkbookSet : IWorkbookSet
    {
        internal readonly object Sync = new object();
        private bool _dirty, _selectionMoved;
        /// <summary>Raised after changes (argument: whether the selection moved), outside the lock.</summary>
        internal event Action<bool> Changed;

        public void GetLock() => Monitor.Enter(Sync);

        public void ReleaseLock()
        {
            if (Monitor.IsEntered(Sync)) Monitor.Exit(Sync);
            if (!Monitor.IsEntered(Sync)) Flush();
        }

        internal void Touch(bool selection)
        {
            lock (Sync) { if (selection) _selectionMoved = true; else _dirty = true; }
            if (!Monitor.IsEntered(Sync)) Flush();
        }

        private void Flush()
        {
            bool any, sel;
            lock (Sync) { any = _dirty || _selectionMoved; sel = _selectionMoved; _dirty = _selectionMoved = false; }
            if (any) Changed?.Invoke(sel);
        }
    }

    internal class CellFormat
    {
        public string NumberFormat = "General", FontName;
        public HAlign HAlign;
        public VAlign VAlign = VAlign.Bottom;
        public bool Wrap, Bold, Italic;
        public double FontSize = 10;
        public System.Drawing.Color? FontColor, Fill;
        public LineStyle Border;
    }

    internal class Workbook : IWorkbook
    {
        internal readonly XSSFWorkbook Npoi;
        internal readonly IFormulaEvaluator Evaluator;
        internal readonly DataFormatter Formatter = new DataFormatter(CultureInfo.CurrentCulture);
        internal readonly Worksheet Sheet;

        /// <summary>From an .xlsx given as base64 text; empty text gives a new workbook with one sheet.</summary>
        internal Workbook(string state)
        {
            Npoi = string.IsNullOrWhiteSpace(state) ? new XSSFWorkbook() : new XSSFWorkbook(new MemoryStream(Convert.FromBase64String(state)));
            if (Npoi.NumberOfSheets == 0) Npoi.CreateSheet("Sheet1");
            Evaluator = Npoi.GetCreationHelper().CreateFormulaEvaluator();
            WorkbookSet = new WorkbookSet();
            Sheet = new Worksheet(this, Npoi.GetSheetAt(Npoi.ActiveSheetIndex));
        }

        internal string Save()
        {
            var ms = new MemoryStream();
            Npoi.Write(ms, true);
            return Convert.ToBase64String(ms.ToArray());
        }

        public WorkbookSet WorkbookSet { get; }
        IWorkbookSet IWorkbook.WorkbookSet => WorkbookSet;
        /// <summary>
        /// Fixed to the sheet that was active when the workbook was loaded; SpreadsheetGear can
        /// switch the active sheet.
        /// </summary>
        public IWorksheet ActiveWorksheet => Sheet;
    }

    internal class Worksheet : IWorksheet, IWorksheetWindowInfo
    {
        internal readonly Workbook Book;
        internal readonly ISheet Npoi;
        private readonly Dictionary<(int, int), CellFormat> _formats = new Dictionary<(int, int), CellFormat>();
        internal readonly Dictionary<int, int> ColumnWidths = new Dictionary<int, int>();
        internal List<Rect> Selection = new List<Rect> { new Rect(0, 0, 0, 0) };
        internal int ActiveRow, ActiveColumn;
        private bool _freeze;

        internal Worksheet(Workbook book, ISheet sheet) { Book = book; Npoi = sheet; }

        public IRange Cells => new Range(this, new Rect(0, 0, 1048575, 16383));
        public bool FreezePanes { get => _freeze; set { _freeze = value; Book.WorkbookSet.Touch(false); } }

        internal int LastRow => Npoi.LastRowNum;
        internal int LastColumn => Enumerable.Range(0, Npoi.LastRowNum + 1).Select(r => (int)(Npoi.GetRow(r)?.LastCellNum ?? 0)).DefaultIfEmpty(0).Max() - 1;

        internal CellFormat Format(int r, int c, bool create)
        {
            if (!_formats.TryGetValue((r, c), out var f) && create) _formats[(r, c)] = f = new CellFormat();
            return f;
        }

        private ICell Cell(int r, int c, bool create)
        {
            var row = Npoi.GetRow(r) ?? (create ? Npoi.CreateRow(r) : null);
            return row?.GetCell(c) ?? (create ? row.CreateCell(c) : null);
        }

        internal object GetValue(int r, int c)
        {
            var cell = Cell(r, c, false);
            if (cell == null) return null;
            switch (cell.CellType)
            {
                case CellType.Formula:
                    var v = Book.Evaluator.Evaluate(cell);
                    switch (v.CellType)
                    {
                        case CellType.Numeric: return v.NumberValue;
                        case CellType.String: return v.StringValue;
                        case CellType.Boolean: return v.BooleanValue;
                        case CellType.Error: return FormulaError.ForInt(v.ErrorValue).String;
                        default: return null;
                    }
                case CellType.Numeric: return cell.NumericCellValue;
                case CellType.String: return cell.StringCellValue;
                case CellType.Boolean: return cell.BooleanCellValue;
                // Errors, here and for formula results above, come back as their text, such as
                // #DIV/0!, where SpreadsheetGear returns a ValueError value.
                case CellType.Error: return FormulaError.ForInt(cell.ErrorCellValue).String;
                default: return null;
            }
        }

        /// <summary>Numbers and text that reads as a number are stored as numbers, other text as text.</summary>
        internal void SetValue(int r, int c, object value)
        {
            var cell = Cell(r, c, true);
            if (value is string s && double.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, out var d)) value = d;
            if (value == null || value is DBNull || value as string == "") cell.SetBlank();
            else if (value is bool b) cell.SetCellValue(b);
            else if (value is DateTime t) cell.SetCellValue(t);
            else if (value is IConvertible && !(value is string) && !(value is char)) cell.SetCellValue(Convert.ToDouble(value, CultureInfo.InvariantCulture));
            else cell.SetCellValue(Convert.ToString(value, CultureInfo.CurrentCulture));
            Changed();
        }

        internal string GetFormula(int r, int c)
        {
            var cell = Cell(r, c, false);
            if (cell?.CellType == CellType.Formula) return "=" + cell.CellFormula;
            var v = GetValue(r, c);
            return v is double d ? d.ToString(CultureInfo.CurrentCulture) : v is bool b ? (b ? "TRUE" : "FALSE") : (string)v ?? "";
        }

        /// <summary>Text starting with "=" becomes a formula; other text is entered as a value.</summary>
        internal void SetFormula(int r, int c, string formula)
        {
            if (formula != null && formula.Length > 1 && formula[0] == '=')
            {
                Cell(r, c, true).SetCellFormula(formula.Substring(1));
                Changed();
            }
            else SetValue(r, c, formula);
        }

        internal string GetText(int r, int c)
        {
            var v = GetValue(r, c);
            if (v is bool b) return b ? "TRUE" : "FALSE";
            if (!(v is double d)) return (string)v ?? "";
            try { return Book.Formatter.FormatRawCellContents(d, -1, Format(r, c, false)?.NumberFormat ?? "General"); }
            catch (Exception) { return d.ToString(CultureInfo.CurrentCulture); }
        }

        private void Changed()
        {
            Book.Evaluator.ClearAllCachedResultValues();
            Book.WorkbookSet.Touch(false);
        }

        internal CellRangeAddress MergedAt(int r, int c) => Npoi.MergedRegions.FirstOrDefault(m => m.IsInRange(r, c));

        internal void Unmerge(Rect a)
        {
            for (int i = Npoi.NumMergedRegions - 1; i >= 0; i--)
            {
                var m = Npoi.GetMergedRegion(i);
                if (m.FirstRow <= a.R2 && m.LastRow >= a.R1 && m.FirstColumn <= a.C2 && m.LastColumn >= a.C1) Npoi.RemoveMergedRegion(i);
            }
            Book.WorkbookSet.Touch(false);
        }

        internal void Merge(Rect a)
        {
            Unmerge(a);
            if (a.R1 != a.R2 || a.C1 != a.C2) Npoi.AddMergedRegion(new CellRangeAddress(a.R1, a.R2, a.C1, a.C2));
        }

        internal void SetSelection(List<Rect> areas, int activeRow, int activeColumn)
        {
            Selection = areas;
            ActiveRow = activeRow;
            ActiveColumn = activeColumn;
        }

        internal static System.Drawing.Font FontOf(CellFormat f, System.Drawing.Font fallback)
        {
            if (f == null) return fallback;
            var style = (f.Bold ? System.Drawing.FontStyle.Bold : 0) | (f.Italic ? System.Drawing.FontStyle.Italic : 0);
            lock (Fonts)
            {
                var key = (f.FontName ?? fallback.Name, (float)f.FontSize, style);
                if (!Fonts.TryGetValue(key, out var font))
                {
                    try { font = new System.Drawing.Font(key.Item1, key.Item2, style); }
                    catch (ArgumentException) { font = new System.Drawing.Font(fallback.FontFamily, key.Item2, style); }
                    Fonts[key] = font;
                }
                return font;
            }
        }

        private static readonly Dictionary<(string, float, System.Drawing.FontStyle), System.Drawing.Font> Fonts = new Dictionary<(string, float, System.Drawing.FontStyle), System.Drawing.Font>();
    }

    internal struct Rect
    {
        public int R1, C1, R2, C2;
        public Rect(int r1, int c1, int r2, int c2) { R1 = r1; C1 = c1; R2 = r2; C2 = c2; }
        public int Count => (R2 - R1 + 1) * (C2 - C1 + 1);
        public bool Empty => R2 < R1 || C2 < C1;
    }

    internal class Range : IRange
    {
        private readonly Worksheet _sheet;
        internal readonly List<Rect> Areas;

        internal Range(Worksheet sheet, params Rect[] areas) { _sheet = sheet; Areas = areas.ToList(); }
        internal Range(Worksheet sheet, List<Rect> areas) { _sheet = sheet; Areas = areas; }

        private Rect First => Areas.Count > 0 ? Areas[0] : new Rect(0, 0, -1, -1);

        internal IEnumerable<(int r, int c)> Each()
        {
            foreach (var a in Areas)
                for (int r = a.R1; r <= a.R2; r++)
                    for (int c = a.C1; c <= a.C2; c++)
                        yield return (r, c);
        }

        internal void Apply(Action<CellFormat> set)
        {
            foreach (var (r, c) in Each()) set(_sheet.Format(r, c, true));
            _sheet.Book.WorkbookSet.Touch(false);
        }

        internal CellFormat FirstFormat => _sheet.Format(First.R1, First.C1, false) ?? new CellFormat();

        public IRange this[int row, int column] => new Range(_sheet, new Rect(First.R1 + row, First.C1 + column, First.R1 + row, First.C1 + column));
        public IRange this[int row1, int column1, int row2, int column2] => new Range(_sheet, new Rect(First.R1 + row1, First.C1 + column1, First.R1 + row2, First.C1 + column2));
        public IRange Cells => this;
        /// <summary>The same cells; AutoFit on it fits their columns.</summary>
        public IRange Columns => this;
        public int Row => First.R1;
        public int Column => First.C1;
        public int CellCount => Areas.Sum(a => a.Count);
        public string Address => GetAddress(true, true, ReferenceStyle.A1, false, null);

        public string GetAddress(bool rowAbsolute, bool columnAbsolute, ReferenceStyle referenceStyle, bool external, IRange relativeTo)
        {
            string Ref(int r, int c) => (columnAbsolute ? "$" : "") + CellReference.ConvertNumToColString(c) + (rowAbsolute ? "$" : "") + (r + 1);
            // referenceStyle, external and relativeTo are ignored, so the address is always A1
            // style with no sheet name; in SpreadsheetGear, external adds the workbook and sheet
            // names.
            return string.Join(",", Areas.Select(a => a.Count == 1 ? Ref(a.R1, a.C1) : Ref(a.R1, a.C1) + ":" + Ref(a.R2, a.C2)));
        }

        public object Value
        {
            // Gives the top-left cell's value even for a larger range, where SpreadsheetGear
            // returns an object[,] holding every cell.
            get => _sheet.GetValue(First.R1, First.C1);
            // Every cell gets the same value; an array is not spread over the cells as
            // SpreadsheetGear does, but goes through SetValue like any other object and is stored
            // as its text.
            set { foreach (var (r, c) in Each()) _sheet.SetValue(r, c, value); }
        }

        public string Formula
        {
            get => _sheet.GetFormula(First.R1, First.C1);
            set { foreach (var (r, c) in Each()) _sheet.SetFormula(r, c, value); }
        }

        public string Text => _sheet.GetText(First.R1, First.C1);
        /// <summary>
        /// Reads the first cell's format even when the cells differ, where SpreadsheetGear gives
        /// null for mixed formats.
        /// </summary>
        public string NumberFormat { get => FirstFormat.NumberFormat; set => Apply(f => f.NumberFormat = string.IsNullOrEmpty(value) ? "General" : value); }
        public HAlign HorizontalAlignment { get => FirstFormat.HAlign; set => Apply(f => f.HAlign = value); }
        public VAlign VerticalAlignment { get => FirstFormat.VAlign; set => Apply(f => f.VAlign = value); }
        public bool WrapText { get => FirstFormat.Wrap; set => Apply(f => f.Wrap = value); }
        public IFont Font => new RangeFont(this);
        public IInterior Interior => new RangeFont(this);
        public IBorders Borders => new RangeFont(this);

        public bool MergeCells => _sheet.MergedAt(First.R1, First.C1) != null;

        public IRange MergeArea
        {
            get
            {
                var m = _sheet.MergedAt(First.R1, First.C1);
                return m == null ? this[0, 0] : new Range(_sheet, new Rect(m.FirstRow, m.FirstColumn, m.LastRow, m.LastColumn));
            }
        }

        public void Merge() { foreach (var a in Areas) _sheet.Merge(a); }
        public void UnMerge() { foreach (var a in Areas) _sheet.Unmerge(a); }

        public IRange Offset(int rowOffset, int columnOffset) =>
            new Range(_sheet, Areas.Select(a => new Rect(a.R1 + rowOffset, a.C1 + columnOffset, a.R2 + rowOffset, a.C2 + columnOffset)).ToList());

        /// <summary>The cells of this range that are not in <paramref name="range"/>, as rectangles.</summary>
        public IRange Subtract(IRange range)
        {
            var left = Areas.ToList();
            foreach (var b in ((Range)range).Areas)
                left = left.SelectMany(a =>
                {
                    var i = new Rect(Math.Max(a.R1, b.R1), Math.Max(a.C1, b.C1), Math.Min(a.R2, b.R2), Math.Min(a.C2, b.C2));
                    if (i.Empty) return new[] { a };
                    return new[]
                    {
                        new Rect(a.R1, a.C1, i.R1 - 1, a.C2), new Rect(i.R1, a.C1, i.R2, i.C1 - 1),
                        new Rect(i.R1, i.C2 + 1, i.R2, a.C2), new Rect(i.R2 + 1, a.C1, a.R2, a.C2),
                    }.Where(p => !p.Empty);
                }).ToList();
            return new Range(_sheet, left);
        }

        public void Select()
        {
            _sheet.SetSelection(Areas.ToList(), First.R1, First.C1);
            _sheet.Book.WorkbookSet.Touch(true);
        }

        public void AutoFit()
        {
            using (var bmp = new System.Drawing.Bitmap(1, 1))
            using (var g = System.Drawing.Graphics.FromImage(bmp))
                foreach (var col in Each().GroupBy(p => p.c))
                    _sheet.ColumnWidths[col.Key] = 12 + (int)col.Max(p =>
                        g.MeasureString(_sheet.GetText(p.r, p.c), SpreadsheetGear.Worksheet.FontOf(_sheet.Format(p.r, p.c, false), System.Windows.Forms.Control.DefaultFont)).Width);
            _sheet.Book.WorkbookSet.Touch(false);
        }

        /// <summary>Writes the table from this range's top-left cell: column names first unless NoColumnHeaders.</summary>
        public void CopyFromDataTable(DataTable dataTable, SetDataFlags flags)
        {
            int r = First.R1;
            if ((flags & SetDataFlags.NoColumnHeaders) == 0)
            {
                for (int c = 0; c < dataTable.Columns.Count; c++) _sheet.SetValue(r, First.C1 + c, dataTable.Columns[c].ColumnName);
                r++;
            }
            foreach (DataRow row in dataTable.Rows)
            {
                for (int c = 0; c < dataTable.Columns.Count; c++) _sheet.SetValue(r, First.C1 + c, row[c]);
                r++;
            }
        }

        public IEnumerator GetEnumerator()
        {
            foreach (var (r, c) in Each()) yield return new Range(_sheet, new Rect(r, c, r, c));
        }
    }

    /// <summary>Font, fill and borders of a range: setting changes every cell, reading gives the first cell's.</summary>
    internal class RangeFont : IFont, IInterior, IBorders
    {
        private readonly Range _range;
        public RangeFont(Range range) { _range = range; }

        private CellFormat First => _range.FirstFormat;
        private void Apply(Action<CellFormat> set) => _range.Apply(set);

        /// <summary>
        /// Reads null for a cell that was never given a font name, where SpreadsheetGear reports
        /// its default font's name.
        /// </summary>
        public string Name { get => First.FontName; set => Apply(f => f.FontName = value); }
        public double Size { get => First.FontSize; set => Apply(f => f.FontSize = value); }
        public bool Bold { get => First.Bold; set => Apply(f => f.Bold = value); }
        public bool Italic { get => First.Italic; set => Apply(f => f.Italic = value); }
        Drawing.Color IFont.Color { get => First.FontColor ?? System.Drawing.Color.Black; set => Apply(f => f.FontColor = value); }
        Drawing.Color IInterior.Color { get => First.Fill ?? System.Drawing.Color.White; set => Apply(f => f.Fill = value); }
        public LineStyle LineStyle { get => First.Border; set => Apply(f => f.Border = value); }
    }
}

// Stand-in for Microsoft Excel's interop API (Microsoft.Office.Interop.Excel): Application, Workbooks,
// Workbook, Worksheet, Range, Names over workbooks read and written with EPPlus (.xlsx) and NPOI (.xls).
// Plain: no recalculation beyond EPPlus's, no drawing, no printing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using OfficeOpenXml;
using NPOI.SS.UserModel;

namespace Microsoft.Office.Interop.Excel
{
    public class _Application
    {
        internal readonly List<Workbook> books = new List<Workbook>();
        internal Workbook active;
        public _Application() { Workbooks = new Workbooks(this); }
        public Workbooks Workbooks { get; }
        public Workbook ActiveWorkbook => active;
        public object ActiveSheet => active?.ActiveSheet;
        /// <summary>
        /// This setting and the five after it, down to Calculation, are only stored and change
        /// nothing else here, while in Excel they govern prompts, redrawing, visibility, link
        /// updates, the status bar and recalculation.
        /// </summary>
        public bool DisplayAlerts { get; set; } = true;
        public bool ScreenUpdating { get; set; } = true;
        public bool Visible { get; set; }
        public bool AskToUpdateLinks { get; set; } = true;
        public object StatusBar { get; set; } = false;
        public XlCalculation Calculation { get; set; } = XlCalculation.xlCalculationAutomatic;
        public string Name => "Microsoft Excel";
        /// <summary>
        /// Always reports 16.0, whereas Excel reports its own installed version.
        /// </summary>
        public string Version => "16.0";
        public _Application Application => this;
        /// <summary>
        /// Closes every workbook without saving and without a prompt; Excel with DisplayAlerts on
        /// asks about unsaved changes first.
        /// </summary>
        public void Quit() { foreach (var b in books.ToList()) b.Close(false); }
        /// <summary>
        /// Always 0 here, where Excel gives the handle of its main window.
        /// </summary>
        public int Hwnd => 0;
        public Window ActiveWindow => active?.Windows[1];
        /// <summary>The selected range: the range last selected on the active sheet, else its first cell (a plain Excel has no user selection).</summary>
        public object Selection => active?.SelectionOf(active.ActiveSheet as Worksheet);
        public WorksheetFunction WorksheetFunction { get; } = new WorksheetFunction();
        /// <summary>No one answers the prompt: with Type 8 (a range) the default address is given back as a range of the active sheet, else the default.</summary>
        public object InputBox(string Prompt, object Title = null, object Default = null, object Left = null, object Top = null, object HelpFile = null, object HelpContextID = null, object Type = null)
            => Type != null && Convert.ToInt32(Type) == 8 && Default != null && active != null ? (object)((Worksheet)active.ActiveSheet).Range(Default) : Default ?? false;
        public void Calculate() { foreach (var b in books) b.P.Workbook.Calculate(); }
    }

    /// <summary>Excel's application; CreateObject("Excel.Application") and New ApplicationClass give one.</summary>
    [ComVisible(true), ProgId("Excel.Application")]
    public class Application : _Application
    {
        static readonly List<Application> running = new List<Application>();
        public Application() { lock (running) running.Add(this); }
        /// <summary>The Excel running in this process (the first created), or a new one.</summary>
        public static Application Running { get { lock (running) return running.FirstOrDefault() ?? new Application(); } }
        internal static IEnumerable<Application> All { get { lock (running) return running.ToList(); } }
    }

    [ComVisible(true)]
    public class ApplicationClass : Application { }

    public class XlList<T> : IEnumerable<T>
    {
        internal Func<List<T>> Source; internal Func<T, string> Key;
        internal XlList(Func<List<T>> src, Func<T, string> key) { Source = src; Key = key; }
        public int Count => Source().Count;
        public T this[object Index]
        {
            get
            {
                var l = Source();
                if (Index is string s) { var x = l.FirstOrDefault(i => string.Equals(Key(i), s, StringComparison.OrdinalIgnoreCase)); if (x != null) return x; throw new COMException("Subscript out of range"); }
                int n = Convert.ToInt32(Index); if (n < 1 || n > l.Count) throw new COMException("Subscript out of range");
                return l[n - 1];
            }
        }
        public IEnumerator<T> GetEnumerator() => Source().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Workbooks : XlList<Workbook>
    {
        readonly _Application app;
        internal Workbooks(_Application a) : base(() => a.books, b => b.Name) { app = a; }
        /// <summary>
        /// Only Filename and ReadOnly are used; Password, UpdateLinks, Format and the rest are
        /// ignored, unlike Excel.
        /// </summary>
        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null, object Format = null, object Password = null,
            object WriteResPassword = null, object IgnoreReadOnlyRecommended = null, object Origin = null, object Delimiter = null,
            object Editable = null, object Notify = null, object Converter = null, object AddToMru = null, object Local = null, object CorruptLoad = null)
        {
            var path = Path.GetFullPath(Filename);
            var open = app.books.FirstOrDefault(b => string.Equals(b.FullName, path, StringComparison.OrdinalIgnoreCase));
            if (open != null) return app.active = open;
            if (!File.Exists(path)) throw new COMException("Sorry, we couldn't find " + path);
            var wb = new Workbook(app, path) { ReadOnly = ReadOnly != null && Convert.ToBoolean(ReadOnly) };
            app.books.Add(wb); app.active = wb; return wb;
        }
        public Workbook Add(object Template = null)
        {
            // Template is ignored and the new book always holds one sheet, Sheet1; Excel would
            // base the book on the template given.
            var wb = new Workbook(app, null); app.books.Add(wb); app.active = wb; return wb;
        }
        public void Close() { foreach (var b in app.books.ToList()) b.Close(false); }
    }

    public class _Workbook
    {
        internal ExcelPackage P; internal readonly _Application App; internal IWorkbook Xls; static int untitled;
        /// <summary>The range last selected by Range.Select; the selection while its sheet is active.</summary>
        internal Range Selected;
        internal Range SelectionOf(Worksheet s) => s == null ? null : Selected != null && Selected.S.Equals(s) ? Selected : s.Range("A1");
        internal _Workbook(_Application app, string path)
        {
            App = app; FullName = path ?? "Book" + (++untitled);
            if (path == null) { P = new ExcelPackage(); P.Workbook.Worksheets.Add("Sheet1"); }
            else if (path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase)) { using (var fs = File.OpenRead(path)) Xls = WorkbookFactory.Create(fs); P = XlsBridge.ToPackage(Xls); }
            else P = new ExcelPackage(new FileInfo(path));
            Names = new Names((Workbook)this, null);
        }
        public string FullName { get; private set; }
        public string Name => System.IO.Path.GetFileName(FullName);
        public string Path => System.IO.Path.GetDirectoryName(FullName) ?? "";
        public bool Saved { get; set; } = true;
        public bool ReadOnly { get; internal set; }
        public _Application Application => App;
        public object Parent => App;
        public Names Names { get; }
        public XlUpdateLinks UpdateLinks { get; set; } = XlUpdateLinks.xlUpdateLinksUserSetting;
        public XlList<Window> Windows => new XlList<Window>(() => new List<Window> { window ?? (window = new Window((Workbook)this)) }, w => w.Caption); Window window;
        public Sheets Worksheets => new Sheets((Workbook)this);
        public Sheets Sheets => Worksheets;
        internal Worksheet Sheet(ExcelWorksheet ws) => new Worksheet((Workbook)this, ws);
        int activeIndex = 1;
        public object ActiveSheet => Sheet(P.Workbook.Worksheets[Math.Min(activeIndex, P.Workbook.Worksheets.Count)]);
        internal void SetActive(ExcelWorksheet ws) { activeIndex = ws.Index; App.active = (Workbook)this; }
        public void Activate() => App.active = (Workbook)this;

        public void Save() => SaveAs(FullName);
        /// <summary>
        /// The format follows only the extension, .xls through NPOI and anything else as EPPlus's
        /// .xlsx bytes, so a .csv name still gets .xlsx content; FileFormat, Password and the other
        /// arguments are ignored, whereas Excel writes the format FileFormat names.
        /// </summary>
        public void SaveAs(object Filename = null, object FileFormat = null, object Password = null, object WriteResPassword = null,
            object ReadOnlyRecommended = null, object CreateBackup = null, object AccessMode = null, object ConflictResolution = null,
            object AddToMru = null, object TextCodepage = null, object TextVisualLayout = null, object Local = null)
        {
            var path = System.IO.Path.GetFullPath(Convert.ToString(Filename ?? FullName));
            if (path.EndsWith(".xls", StringComparison.OrdinalIgnoreCase))
            {
                var book = Xls ?? new NPOI.HSSF.UserModel.HSSFWorkbook();
                XlsBridge.WriteBack(P, book);
                using (var fs = File.Create(path)) book.Write(fs);
                Xls = book;
            }
            else
            {
                var bytes = P.GetAsByteArray();
                File.WriteAllBytes(path, bytes);
                P = new ExcelPackage(new FileInfo(path));
            }
            FullName = path; Saved = true;
        }
        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
            // With SaveChanges omitted the changes are dropped without asking, where Excel would
            // prompt; a read-only book is not saved here even when SaveChanges is true.
            if (SaveChanges != null && Convert.ToBoolean(SaveChanges) && !ReadOnly) { if (Filename != null) SaveAs(Filename); else Save(); }
            App.books.Remove((Workbook)this); if (App.active == this) App.active = App.books.LastOrDefault();
            P.Dispose();
        }

        /// <summary>External workbook links: the paths found in the formulas of the workbook (an array), or Nothing.</summary>
        public object LinkSources(object Type = null)
        {
            var links = new List<string>();
            foreach (var ws in P.Workbook.Worksheets)
                foreach (var c in ws.Cells.Where(c => !string.IsNullOrEmpty(c.Formula)))
                    foreach (System.Text.RegularExpressions.Match m in System.Text.RegularExpressions.Regex.Matches(c.Formula, @"'?([^'!\[]*)\[([^\]]+)\]"))
                    { var l = System.IO.Path.Combine(m.Groups[1].Value, m.Groups[2].Value); if (!links.Contains(l)) links.Add(l); }
            return links.Count == 0 ? null : (object)links.Cast<object>().ToArray();
        }
        public void ChangeLink(string Name, string NewName, object Type = null)
        {
            string d = System.IO.Path.GetDirectoryName(Name) ?? "", f = System.IO.Path.GetFileName(Name), nd = System.IO.Path.GetDirectoryName(NewName) ?? "", nf = System.IO.Path.GetFileName(NewName);
            foreach (var ws in P.Workbook.Worksheets)
                foreach (var c in ws.Cells.Where(c => !string.IsNullOrEmpty(c.Formula)))
                    c.Formula = c.Formula.Replace(d + System.IO.Path.DirectorySeparatorChar + "[" + f + "]", nd + System.IO.Path.DirectorySeparatorChar + "[" + nf + "]").Replace("[" + f + "]", "[" + nf + "]");
            Saved = false;
        }
    }

    public class Workbook : _Workbook { internal Workbook(_Application app, string path) : base(app, path) { } }

    public class Sheets : XlList<Worksheet>
    {
        readonly Workbook wb;
        internal Sheets(Workbook b) : base(() => b.P.Workbook.Worksheets.Select(w => b.Sheet(w)).ToList(), w => w.Name) { wb = b; }
        /// <summary>Selecting all sheets leaves the first one active.</summary>
        public void Select(object Replace = null) { if (Count > 0) this[1].Activate(); }
        /// <summary>
        /// Before, After, Count and Type are ignored: one sheet is always appended at the end,
        /// named with the first free SheetN counting up from the sheet count plus one (three sheets
        /// give Sheet4, or Sheet5 if Sheet4 exists), whereas Excel inserts before the active sheet
        /// by default.
        /// </summary>
        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            int n = wb.P.Workbook.Worksheets.Count + 1; while (wb.P.Workbook.Worksheets[$"Sheet{n}"] != null) n++;
            var ws = wb.P.Workbook.Worksheets.Add($"Sheet{n}"); wb.Saved = false; return wb.Sheet(ws);
        }
    }

    public class _Worksheet
    {
        internal readonly ExcelWorksheet W; internal readonly Workbook B;
        internal _Worksheet(Workbook b, ExcelWorksheet w) { B = b; W = w; }
        public override bool Equals(object o) => o is _Worksheet x && x.W == W;
        public override int GetHashCode() => W.GetHashCode();
        public string Name { get => W.Name; set { W.Name = value; B.Saved = false; } }
        public int Index => W.Index;
        public Workbook Parent => B;
        public _Application Application => B.Application;
        public XlSheetVisibility Visible
        {
            get => W.Hidden == eWorkSheetHidden.Visible ? XlSheetVisibility.xlSheetVisible : W.Hidden == eWorkSheetHidden.Hidden ? XlSheetVisibility.xlSheetHidden : XlSheetVisibility.xlSheetVeryHidden;
            set => W.Hidden = value == XlSheetVisibility.xlSheetVisible ? eWorkSheetHidden.Visible : value == XlSheetVisibility.xlSheetHidden ? eWorkSheetHidden.Hidden : eWorkSheetHidden.VeryHidden;
        }
        public Range Cells => new Range((Worksheet)this, 1, 1, ExcelPackage.MaxRows, ExcelPackage.MaxColumns);
        public Range Rows => new Range((Worksheet)this, 1, 1, ExcelPackage.MaxRows, ExcelPackage.MaxColumns) { byRows = true };
        public Range Columns => new Range((Worksheet)this, 1, 1, ExcelPackage.MaxRows, ExcelPackage.MaxColumns) { byCols = true };
        public Range UsedRange { get { var d = W.Dimension; return d == null ? new Range((Worksheet)this, 1, 1, 1, 1) : new Range((Worksheet)this, d.Start.Row, d.Start.Column, d.End.Row, d.End.Column); } }
        public Range Range(object Cell1, object Cell2 = null)
        {
            if (Cell1 is Range a) { var b = Cell2 as Range ?? a; return new Range((Worksheet)this, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastCol, b.LastCol)); }
            var s = Convert.ToString(Cell1);
            if (Cell2 != null) s += ":" + Convert.ToString(Cell2);
            return Excel.Range.Parse((Worksheet)this, s);
        }
        public Names Names => new Names(B, (Worksheet)this);
        public Shapes Shapes => shapes ?? (shapes = new Shapes()); Shapes shapes;
        public Outline Outline { get; } = new Outline();
        public object Evaluate(object Name) { var n = B.Names.FirstOrDefault(x => string.Equals(x.Name, Convert.ToString(Name), StringComparison.OrdinalIgnoreCase)); return n != null ? n.RefersToRange : Range(Name); }
        /// <summary>
        /// With neither Before nor After, Excel puts the copy into a new workbook; here it is
        /// appended to this workbook.
        /// </summary>
        public void Copy(object Before = null, object After = null)
        {
            var target = (Before ?? After) as _Worksheet; var book = target?.B ?? B;
            var name = W.Name; int k = 2; while (book.P.Workbook.Worksheets[name] != null) name = W.Name + " (" + k++ + ")";
            var copy = book.P.Workbook.Worksheets.Add(name, W);
            if (target != null) { if (Before != null) book.P.Workbook.Worksheets.MoveBefore(copy.Name, target.Name); else book.P.Workbook.Worksheets.MoveAfter(copy.Name, target.Name); }
            book.Saved = false;
        }
        public Comments Comments => new Comments((Worksheet)this);
        public void Activate() => B.SetActive(W);
        public void Select(object Replace = null) => Activate();
        public void Calculate() => W.Calculate();
        /// <summary>
        /// Password is ignored both ways, so Unprotect always succeeds and Protect sets no
        /// password, unlike Excel, which rejects a wrong password.
        /// </summary>
        public void Unprotect(object Password = null) => W.Protection.IsProtected = false;
        public void Protect(object Password = null) => W.Protection.IsProtected = true;
        public void Delete() { B.P.Workbook.Worksheets.Delete(W); B.Saved = false; }
    }

    public class Worksheet : _Worksheet { internal Worksheet(Workbook b, ExcelWorksheet w) : base(b, w) { } }

    /// <summary>One or more rectangular areas of a worksheet.</summary>
    public class Range : IEnumerable
    {
        internal readonly Worksheet S; internal readonly int Row1, Col1, Row2, Col2; internal List<Range> areas;
        internal Range(Worksheet s, int r1, int c1, int r2, int c2) { S = s; Row1 = r1; Col1 = c1; Row2 = r2; Col2 = c2; }
        internal ExcelWorksheet W => S.W;
        internal int LastRow => Row2; internal int LastCol => Col2;

        internal static Range Parse(Worksheet s, string address)
        {
            var parts = address.TrimStart('=').Split(',');
            var list = parts.Select(p =>
            {
                var a = p.Contains("!") ? p.Substring(p.LastIndexOf('!') + 1) : p;
                var sh = p.Contains("!") ? s.B.Sheet(s.B.P.Workbook.Worksheets[p.Substring(0, p.LastIndexOf('!')).Trim('\'')]) : s;
                var ea = new ExcelAddress(a.Replace("$", ""));
                return new Range(sh, ea.Start.Row, ea.Start.Column, ea.End.Row, ea.End.Column);
            }).ToList();
            if (list.Count == 1) return list[0];
            var first = list[0]; var r = new Range(first.S, first.Row1, first.Col1, first.Row2, first.Col2) { areas = list }; return r;
        }

        public Worksheet Worksheet => S;
        public object Parent => S;
        public _Application Application => S.Application;
        public int Row => Row1;
        public int Column => Col1;
        public int Count => byRows ? Row2 - Row1 + 1 : byCols ? Col2 - Col1 + 1 : areas?.Sum(a => a.Count) ?? (Row2 - Row1 + 1) * (Col2 - Col1 + 1);
        public Areas Areas => new Areas(areas ?? new List<Range> { this });
        public Range Rows => new Range(S, Row1, Col1, Row2, Col2) { byRows = true };
        public Range Columns => new Range(S, Row1, Col1, Row2, Col2) { byCols = true };
        internal bool byRows, byCols;
        public Range Cells => new Range(S, Row1, Col1, Row2, Col2) { areas = areas };
        public Range EntireRow => new Range(S, Row1, 1, Row2, ExcelPackage.MaxColumns) { byRows = true };
        public Range EntireColumn => new Range(S, 1, Col1, ExcelPackage.MaxRows, Col2) { byCols = true };

        /// <summary>Item(row, column) relative to the top left; Item(n) is the n-th cell (or row/column for Rows/Columns).</summary>
        public Range this[object RowIndex, object ColumnIndex = null]
        {
            get
            {
                int r = Convert.ToInt32(RowIndex);
                if (ColumnIndex != null)
                {
                    int c = ColumnIndex is string cs ? new ExcelAddress(cs + "1").Start.Column - Col1 + 1 : Convert.ToInt32(ColumnIndex);
                    return new Range(S, Row1 + r - 1, Col1 + c - 1, Row1 + r - 1, Col1 + c - 1);
                }
                if (byRows) return new Range(S, Row1 + r - 1, Col1, Row1 + r - 1, Col2);
                if (byCols) return new Range(S, Row1, Col1 + r - 1, Row2, Col1 + r - 1);
                int w = Col2 - Col1 + 1; return new Range(S, Row1 + (r - 1) / w, Col1 + (r - 1) % w, Row1 + (r - 1) / w, Col1 + (r - 1) % w);
            }
        }

        public IEnumerator GetEnumerator()
        {
            foreach (var a in areas ?? new List<Range> { this })
            {
                if (byRows) { for (int r = a.Row1; r <= a.Row2; r++) yield return new Range(S, r, a.Col1, r, a.Col2); continue; }
                if (byCols) { for (int c = a.Col1; c <= a.Col2; c++) yield return new Range(S, a.Row1, c, a.Row2, c); continue; }
                // Unlike Excel, which walks every cell, an area of 100000 rows or more, or 1000
                // columns or more, is cut to the sheet's used area, so enumerating Cells or a
                // whole column stops at the last used row, and a sheet with no used area yields
                // nothing for that span.
                int r2 = Math.Min(a.Row2, W.Dimension?.End.Row ?? 0), c2 = Math.Min(a.Col2, W.Dimension?.End.Column ?? 0);
                if (a.Row2 - a.Row1 < 100000) r2 = a.Row2; if (a.Col2 - a.Col1 < 1000) c2 = a.Col2;
                for (int r = a.Row1; r <= r2; r++) for (int c = a.Col1; c <= c2; c++) yield return new Range(S, r, c, r, c);
            }
        }

        ExcelRange X => W.Cells[Row1, Col1, Row2, Col2];
        public object Value { get => Get(false); set => Set(value); }
        public object Value2 { get => Get(true); set => Set(value); }
        object Get(bool raw)
        {
            // A double becomes a DateTime only when the cell's number format contains "yy"; Excel
            // also returns a date for other date formats, such as one with only day and month.
            object one(int r, int c) { var v = W.Cells[r, c].Value; return !raw && v is double d && W.Cells[r, c].Style.Numberformat.Format.Contains("yy") ? (object)DateTime.FromOADate(d) : v; }
            if (Row1 == Row2 && Col1 == Col2) return one(Row1, Col1);
            var a = (object[,])Array.CreateInstance(typeof(object), new[] { Row2 - Row1 + 1, Col2 - Col1 + 1 }, new[] { 1, 1 });
            for (int r = Row1; r <= Row2; r++) for (int c = Col1; c <= Col2; c++) a[r - Row1 + 1, c - Col1 + 1] = one(r, c);
            return a;
        }
        void Set(object v)
        {
            if (v is object[,] a)
            {
                int lr = a.GetLowerBound(0), lc = a.GetLowerBound(1);
                // Cells of the range past the array's bounds keep their old values, where Excel
                // writes #N/A into them.
                for (int r = Row1; r <= Row2 && r - Row1 + lr <= a.GetUpperBound(0); r++)
                    for (int c = Col1; c <= Col2 && c - Col1 + lc <= a.GetUpperBound(1); c++) W.Cells[r, c].Value = a[r - Row1 + lr, c - Col1 + lc];
            }
            else X.Value = v is string s && s.StartsWith("=") ? null : v;
            if (v is string f && f.StartsWith("=")) X.Formula = f.Substring(1);
            S.B.Saved = false;
        }
        public object Text => W.Cells[Row1, Col1].Text;
        public object Formula { get => string.IsNullOrEmpty(W.Cells[Row1, Col1].Formula) ? Convert.ToString(W.Cells[Row1, Col1].Value) : "=" + W.Cells[Row1, Col1].Formula; set => Set(value); }
        public object NumberFormat { get => W.Cells[Row1, Col1].Style.Numberformat.Format; set => X.Style.Numberformat.Format = Convert.ToString(value); }

        /// <summary>
        /// ReferenceStyle and RelativeTo are ignored, so asking for xlR1C1 still gives an A1
        /// address such as $B$3.
        /// </summary>
        public string Address(object RowAbsolute = null, object ColumnAbsolute = null, XlReferenceStyle ReferenceStyle = XlReferenceStyle.xlA1, object External = null, object RelativeTo = null)
        {
            if (areas != null) return string.Join(",", areas.Select(a => a.Address(RowAbsolute, ColumnAbsolute, ReferenceStyle, External)));
            bool ra = RowAbsolute == null || Convert.ToBoolean(RowAbsolute), ca = ColumnAbsolute == null || Convert.ToBoolean(ColumnAbsolute);
            string cell(int r, int c) => (ca ? "$" : "") + ExcelCellAddress.GetColumnLetter(c) + (ra ? "$" : "") + r;
            var a1 = cell(Row1, Col1) + (Row1 == Row2 && Col1 == Col2 ? "" : ":" + cell(Row2, Col2));
            if (External != null && Convert.ToBoolean(External)) a1 = "[" + S.B.Name + "]" + S.Name + "!" + a1;
            return a1;
        }

        public object MergeCells
        {
            get => W.MergedCells.Any(m => m != null && Contains(new ExcelAddress(m)));
            set { if (Convert.ToBoolean(value)) X.Merge = true; else UnMerge(); }
        }
        bool Contains(ExcelAddress m) => m.Start.Row <= Row1 && m.End.Row >= Row2 && m.Start.Column <= Col1 && m.End.Column >= Col2;
        public Range MergeArea
        {
            get
            {
                var m = W.MergedCells.Where(x => x != null).Select(x => new ExcelAddress(x)).FirstOrDefault(Contains);
                return m == null ? new Range(S, Row1, Col1, Row1, Col1) : new Range(S, m.Start.Row, m.Start.Column, m.End.Row, m.End.Column);
            }
        }
        /// <summary>
        /// Across is ignored; Excel with Across true merges each row of the range on its own.
        /// </summary>
        public void Merge(object Across = null) { X.Merge = true; S.B.Saved = false; }
        public void UnMerge()
        {
            foreach (var m in W.MergedCells.Where(x => x != null).ToList()) { var a = new ExcelAddress(m); if (a.Start.Row <= Row2 && a.End.Row >= Row1 && a.Start.Column <= Col2 && a.End.Column >= Col1) W.Cells[m].Merge = false; }
            S.B.Saved = false;
        }

        public object Hidden
        {
            get => byCols || Row1 == 1 && Row2 == ExcelPackage.MaxRows ? Enumerable.Range(Col1, Col2 - Col1 + 1).All(c => W.Column(c).Hidden) : Enumerable.Range(Row1, Row2 - Row1 + 1).All(r => W.Row(r).Hidden);
            set
            {
                bool h = Convert.ToBoolean(value);
                if (byCols) for (int c = Col1; c <= Col2; c++) W.Column(c).Hidden = h; else for (int r = Row1; r <= Row2; r++) W.Row(r).Hidden = h;
                S.B.Saved = false;
            }
        }
        /// <summary>
        /// Both properties read and write only the first row or column of the range; Excel's
        /// setters size every row or column in it.
        /// </summary>
        public object RowHeight { get => W.Row(Row1).Height; set => W.Row(Row1).Height = Convert.ToDouble(value); }
        public object ColumnWidth { get => W.Column(Col1).Width; set => W.Column(Col1).Width = Convert.ToDouble(value); }

        public Range Offset(object RowOffset = null, object ColumnOffset = null)
        {
            int r = RowOffset == null ? 0 : Convert.ToInt32(RowOffset), c = ColumnOffset == null ? 0 : Convert.ToInt32(ColumnOffset);
            return new Range(S, Row1 + r, Col1 + c, Row2 + r, Col2 + c);
        }
        public Range Resize(object RowSize = null, object ColumnSize = null)
            => new Range(S, Row1, Col1, Row1 + (RowSize == null ? Row2 - Row1 + 1 : Convert.ToInt32(RowSize)) - 1, Col1 + (ColumnSize == null ? Col2 - Col1 + 1 : Convert.ToInt32(ColumnSize)) - 1);

        /// <summary>Visible cells: the areas of rows and columns that are not hidden; constants: cells with a value.</summary>
        public Range SpecialCells(XlCellType Type, object Value = null)
        {
            var list = new List<Range>();
            var d = W.Dimension; int r2 = Math.Min(Row2, d?.End.Row ?? Row1), c2 = Math.Min(Col2, d?.End.Column ?? Col1);
            for (int r = Row1; r <= r2; r++)
            {
                if (Type == XlCellType.xlCellTypeVisible && W.Row(r).Hidden) continue;
                int c = Col1;
                while (c <= c2)
                {
                    // Any type other than visible, blanks and formulas, such as constants or last
                    // cell, takes every cell with a value, and the Value filter is ignored; Excel
                    // treats each type in its own way.
                    bool ok(int k) => Type == XlCellType.xlCellTypeVisible ? !W.Column(k).Hidden
                        : Type == XlCellType.xlCellTypeBlanks ? W.Cells[r, k].Value == null
                        : Type == XlCellType.xlCellTypeFormulas ? !string.IsNullOrEmpty(W.Cells[r, k].Formula) : W.Cells[r, k].Value != null;
                    if (!ok(c)) { c++; continue; }
                    int s = c; while (c + 1 <= c2 && ok(c + 1)) c++;
                    var last = list.LastOrDefault();
                    if (last != null && last.Col1 == s && last.Col2 == c && last.Row2 == r - 1) list[list.Count - 1] = new Range(S, last.Row1, s, r, c); else list.Add(new Range(S, r, s, r, c));
                    c++;
                }
            }
            if (list.Count == 0) throw new COMException("No cells were found.");
            return list.Count == 1 ? list[0] : new Range(S, list[0].Row1, list[0].Col1, list[0].Row2, list[0].Col2) { areas = list };
        }

        public Borders Borders => new Borders(this);
        public Interior Interior => new Interior(this);
        public Font Font => new Font(this);
        /// <summary>
        /// Both alignments are only stored on this Range object, and each Range or Cells call makes
        /// a new one, so they never reach the sheet, unlike Excel.
        /// </summary>
        public object HorizontalAlignment { get; set; }
        public object VerticalAlignment { get; set; }
        public object WrapText { get => X.Style.WrapText; set => X.Style.WrapText = Convert.ToBoolean(value); }

        public Name Name
        {
            get
            {
                var n = S.B.P.Workbook.Names.Concat(W.Names).FirstOrDefault(x => x.Worksheet == W && x.Start.Row == Row1 && x.Start.Column == Col1 && x.End.Row == Row2 && x.End.Column == Col2);
                return n == null ? null : new Name(S.B, n);
            }
            // Setting Name does nothing here; Excel would give the range that name.
            set { }
        }
        public Comment Comment => W.Comments[new ExcelCellAddress(Row1, Col1)] is ExcelComment c ? new Comment(S, c) : null;
        /// <summary>
        /// The author is always "Author", where Excel uses the application's user name.
        /// </summary>
        public Comment AddComment(object Text = null) { var c = W.Comments.Add(W.Cells[Row1, Col1], Convert.ToString(Text ?? ""), "Author"); S.B.Saved = false; return new Comment(S, c); }

        /// <summary>
        /// xlUp and xlToLeft start from the sheet's last used row or column rather than from this
        /// cell, and from an empty cell xlDown and xlToRight stay put when the next cell is empty,
        /// where Excel jumps to the next filled cell.
        /// </summary>
        public Range End(XlDirection Direction)
        {
            int r = Row1, c = Col1, maxR = W.Dimension?.End.Row ?? 1, maxC = W.Dimension?.End.Column ?? 1;
            switch (Direction)
            {
                case XlDirection.xlDown: while (r < maxR && W.Cells[r + 1, c].Value != null) r++; break;
                case XlDirection.xlUp: r = maxR; while (r > 1 && W.Cells[r, c].Value == null) r--; break;
                case XlDirection.xlToRight: while (c < maxC && W.Cells[r, c + 1].Value != null) c++; break;
                case XlDirection.xlToLeft: c = maxC; while (c > 1 && W.Cells[r, c].Value == null) c--; break;
            }
            return new Range(S, r, c, r, c);
        }
        /// <summary>
        /// After, LookIn, SearchOrder, SearchDirection and MatchCase are ignored: the search is
        /// always case-insensitive on the displayed text and starts at the top-left cell, whereas
        /// Excel begins after the After cell, by default the top-left one, which it checks last.
        /// </summary>
        public Range Find(object What, object After = null, object LookIn = null, object LookAt = null, object SearchOrder = null,
            object SearchDirection = null, object MatchCase = null, object MatchByte = null, object SearchFormat = null)
        {
            var w = Convert.ToString(What); bool whole = LookAt != null && Convert.ToInt32(LookAt) == 1;
            foreach (Range c in this)
            {
                var t = Convert.ToString(c.Text);
                if (whole ? string.Equals(t, w, StringComparison.OrdinalIgnoreCase) : t.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0) return c;
            }
            return null;
        }
        public bool HasFormula => !string.IsNullOrEmpty(W.Cells[Row1, Col1].Formula);
        /// <summary>
        /// MatchCase is ignored and only string values change, so numbers and formulas are skipped,
        /// where Excel also replaces inside formulas.
        /// </summary>
        public bool Replace(object What, object Replacement, object LookAt = null, object SearchOrder = null, object MatchCase = null, object MatchByte = null, object SearchFormat = null, object ReplaceFormat = null)
        {
            var w = Convert.ToString(What); var to = Convert.ToString(Replacement); bool whole = LookAt != null && Convert.ToInt32(LookAt) == 1;
            foreach (Range c in this)
            {
                if (!(c.W.Cells[c.Row1, c.Col1].Value is string t)) continue;
                if (whole ? string.Equals(t, w, StringComparison.OrdinalIgnoreCase) : t.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)
                    c.W.Cells[c.Row1, c.Col1].Value = whole ? to : System.Text.RegularExpressions.Regex.Replace(t, System.Text.RegularExpressions.Regex.Escape(w), to.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            }
            S.B.Saved = false; return true;
        }
        public object Select() { S.Activate(); S.B.Selected = this; return true; }
        public object Activate() => Select();
        public object Clear() { X.Clear(); S.B.Saved = false; return true; }
        /// <summary>
        /// For a plain cell range only the values are cleared and nothing moves, whereas Excel
        /// shifts the neighbouring cells into place.
        /// </summary>
        public object Delete(object Shift = null) { if (byRows) W.DeleteRow(Row1, Row2 - Row1 + 1); else if (byCols) W.DeleteColumn(Col1, Col2 - Col1 + 1); else X.Value = null; S.B.Saved = false; return true; }
        /// <summary>
        /// A plain cell range inserts nothing here; Excel would shift cells down or right.
        /// </summary>
        public object Insert(object Shift = null, object CopyOrigin = null) { if (byRows) W.InsertRow(Row1, Row2 - Row1 + 1); else if (byCols) W.InsertColumn(Col1, Col2 - Col1 + 1); S.B.Saved = false; return true; }
        /// <summary>
        /// Without Destination nothing happens; Excel would copy the range to the clipboard.
        /// </summary>
        public object Copy(object Destination = null) { if (Destination is Range d) X.Copy(d.W.Cells[d.Row1, d.Col1]); return true; }
        public override string ToString() => Address();
    }

    public class Areas : IEnumerable
    {
        readonly List<Range> l;
        internal Areas(List<Range> l) { this.l = l; }
        public int Count => l.Count;
        public Range this[int Index] => l[Index - 1];
        public IEnumerator GetEnumerator() => l.GetEnumerator();
    }

    public class Border
    {
        internal Border() { }
        public object LineStyle { get; set; } = XlLineStyle.xlLineStyleNone;
        public object Weight { get; set; } = XlBorderWeight.xlThin;
        public object Color { get; set; } = 0;
        public object ColorIndex { get; set; }
        public object TintAndShade { get; set; } = 0;
    }

    /// <summary>The borders of a range as read from the workbook's cell styles; what is set is written to the styles.</summary>
    public class Borders : IEnumerable
    {
        readonly Range r;
        internal Borders(Range r) { this.r = r; }
        public Border this[XlBordersIndex Index]
        {
            get
            {
                var st = r.W.Cells[r.Row1, r.Col1].Style.Border;
                OfficeOpenXml.Style.ExcelBorderItem item = Index == XlBordersIndex.xlEdgeTop || Index == XlBordersIndex.xlInsideHorizontal ? st.Top : Index == XlBordersIndex.xlEdgeBottom ? st.Bottom : Index == XlBordersIndex.xlEdgeLeft || Index == XlBordersIndex.xlInsideVertical ? st.Left : st.Right;
                return new LinkedBorder(r, Index, item.Style == OfficeOpenXml.Style.ExcelBorderStyle.None ? XlLineStyle.xlLineStyleNone : XlLineStyle.xlContinuous);
            }
        }
        public object LineStyle { get => this[XlBordersIndex.xlEdgeTop].LineStyle; set { foreach (XlBordersIndex i in new[] { XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeRight }) this[i].LineStyle = value; } }
        /// <summary>
        /// Weight and Color are only stored, as are Border's Weight, Color and ColorIndex, and
        /// never reach the cell styles, unlike Excel.
        /// </summary>
        public object Weight { get; set; }
        public object Color { get; set; }
        public int Count => 6;
        public IEnumerator GetEnumerator() { foreach (XlBordersIndex i in new[] { XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight }) yield return this[i]; }

        class LinkedBorder : Border
        {
            readonly Range r; readonly XlBordersIndex i; readonly bool ready;
            public LinkedBorder(Range r, XlBordersIndex i, XlLineStyle ls) { this.r = r; this.i = i; base.LineStyle = ls; ready = true; }
            public new object LineStyle { get => base.LineStyle; set { base.LineStyle = value; if (ready) Apply(value); } }
            void Apply(object v)
            {
                // Every line style other than none is written as a thin continuous line, so dashed
                // or double lines set in Excel terms come out thin.
                var style = Convert.ToInt32(v) == (int)XlLineStyle.xlLineStyleNone ? OfficeOpenXml.Style.ExcelBorderStyle.None : OfficeOpenXml.Style.ExcelBorderStyle.Thin;
                // The style goes onto every cell of the range, so an edge border such as xlEdgeTop
                // also draws between inner rows and the inside borders also draw on the outer
                // edge, unlike Excel, which keeps edges and insides apart.
                var b = r.W.Cells[r.Row1, r.Col1, r.Row2, r.Col2].Style.Border;
                switch (i)
                {
                    case XlBordersIndex.xlEdgeTop: case XlBordersIndex.xlInsideHorizontal: b.Top.Style = style; break;
                    case XlBordersIndex.xlEdgeBottom: b.Bottom.Style = style; break;
                    case XlBordersIndex.xlEdgeLeft: case XlBordersIndex.xlInsideVertical: b.Left.Style = style; break;
                    default: b.Right.Style = style; break;
                }
            }
        }
    }

    public class Interior
    {
        readonly Range r;
        internal Interior(Range r) { this.r = r; }
        /// <summary>
        /// Color, ColorIndex and Pattern are only stored on this object and never written to the
        /// cells, so a fill set here does not show in the saved file as it would in Excel.
        /// </summary>
        public object Color { get; set; }
        public object ColorIndex { get; set; }
        public object Pattern { get; set; }
    }

    public class Font
    {
        readonly Range r;
        internal Font(Range r) { this.r = r; }
        public object Name { get => r.W.Cells[r.Row1, r.Col1].Style.Font.Name; set => r.W.Cells[r.Row1, r.Col1, r.Row2, r.Col2].Style.Font.Name = Convert.ToString(value); }
        public object Size { get => r.W.Cells[r.Row1, r.Col1].Style.Font.Size; set => r.W.Cells[r.Row1, r.Col1, r.Row2, r.Col2].Style.Font.Size = Convert.ToSingle(value); }
        public object Bold { get => r.W.Cells[r.Row1, r.Col1].Style.Font.Bold; set => r.W.Cells[r.Row1, r.Col1, r.Row2, r.Col2].Style.Font.Bold = Convert.ToBoolean(value); }
        /// <summary>
        /// Only stored; the cells' font color is not changed, unlike Excel.
        /// </summary>
        public object Color { get; set; }
        public object Underline { get => r.W.Cells[r.Row1, r.Col1].Style.Font.UnderLine ? (object)XlUnderlineStyle.xlUnderlineStyleSingle : XlUnderlineStyle.xlUnderlineStyleNone; set => r.W.Cells[r.Row1, r.Col1, r.Row2, r.Col2].Style.Font.UnderLine = Convert.ToInt32(value) != (int)XlUnderlineStyle.xlUnderlineStyleNone; }
    }

    public class Names : XlList<Name>
    {
        readonly Workbook wb; readonly Worksheet ws;
        internal Names(Workbook b, Worksheet s)
            : base(() => (s == null ? b.P.Workbook.Names.Concat(b.P.Workbook.Worksheets.SelectMany(w => w.Names)) : s.W.Names).Select(n => new Name(b, n)).ToList(), n => n.Name) { wb = b; ws = s; }
        public Name Add(object Name = null, object RefersTo = null, object Visible = null, object MacroType = null, object ShortcutKey = null,
            object Category = null, object NameLocal = null, object RefersToLocal = null, object CategoryLocal = null, object RefersToR1C1 = null, object RefersToR1C1Local = null)
        {
            var name = Convert.ToString(Name ?? NameLocal); var to = RefersTo ?? RefersToLocal;
            var rng = to as Range ?? Excel.Range.Parse(ws ?? wb.Sheet(wb.P.Workbook.Worksheets[1]), Convert.ToString(to));
            var coll = ws == null ? wb.P.Workbook.Names : ws.W.Names;
            if (coll.ContainsKey(name)) coll.Remove(name);
            var n = coll.Add(name, rng.W.Cells[rng.Row1, rng.Col1, rng.Row2, rng.Col2]);
            if (Visible != null) n.IsNameHidden = !Convert.ToBoolean(Visible);
            wb.Saved = false; return new Name(wb, n);
        }
        public Name Item(object Index = null, object IndexLocal = null, object RefersTo = null) => this[Index ?? IndexLocal];
    }

    /// <summary>Holds Name.Name (C# cannot declare a member named as its class).</summary>
    public class NameBase
    {
        internal readonly ExcelNamedRange n;
        internal NameBase(ExcelNamedRange n) { this.n = n; }
        /// <summary>
        /// Renaming does nothing here, unlike Excel.
        /// </summary>
        public string Name { get => n.Name; set { } }
    }

    public class Name : NameBase
    {
        readonly Workbook wb;
        internal Name(Workbook b, ExcelNamedRange n) : base(n) { wb = b; }
        public string NameLocal { get => n.Name; set { } }
        public override string ToString() => RefersTo;
        /// <summary>
        /// Setting RefersTo, and so RefersToLocal and Value too, is ignored, so a name cannot be
        /// pointed at another range as in Excel.
        /// </summary>
        public string RefersTo { get => n.IsName ? "=" + n.Address : "=" + Quote(n.Worksheet.Name) + "!" + n.Address.Split('!').Last().Split(':').Select(a => { var c = new ExcelAddress(a); return "$" + ExcelCellAddress.GetColumnLetter(c.Start.Column) + "$" + c.Start.Row; }).Aggregate((x, y) => x + ":" + y); set { } }
        public string RefersToLocal { get => RefersTo; set => RefersTo = value; }
        static string Quote(string s) => s.Any(ch => !char.IsLetterOrDigit(ch) && ch != '_') ? "'" + s.Replace("'", "''") + "'" : s;
        public Range RefersToRange => n.IsName ? throw new COMException("The name does not refer to a range.") : new Range(wb.Sheet(n.Worksheet), n.Start.Row, n.Start.Column, n.End.Row, n.End.Column);
        public bool Visible { get => !n.IsNameHidden; set => n.IsNameHidden = !value; }
        public object Value { get => RefersTo; set { } }
        ExcelWorksheet Local => n.LocalSheetId >= 0 ? wb.P.Workbook.Worksheets.Skip(n.LocalSheetId).FirstOrDefault() : null;
        public object Parent => Local != null ? (object)wb.Sheet(Local) : wb;
        public int Index => wb.Names.ToList().FindIndex(x => x.Name == Name) + 1;
        public void Delete()
        {
            if (Local != null) Local.Names.Remove(n.Name); else wb.P.Workbook.Names.Remove(n.Name);
            wb.Saved = false;
        }
    }

    public class Comments : XlList<Comment>
    {
        internal Comments(Worksheet s) : base(() => s.W.Comments.Cast<ExcelComment>().Select(c => new Comment(s, c)).ToList(), c => c.Text()) { }
    }

    public class Comment
    {
        readonly Worksheet s; readonly ExcelComment c;
        internal Comment(Worksheet s, ExcelComment c) { this.s = s; this.c = c; }
        public string Text(object Text = null, object Start = null, object Overwrite = null) { if (Text != null) c.Text = Convert.ToString(Text); return c.Text; }
        public Range Parent { get { var a = new ExcelAddress(c.Address); return new Range(s, a.Start.Row, a.Start.Column, a.Start.Row, a.Start.Column); } }
        public string Author => c.Author;
        public bool Visible { get => c.Visible; set => c.Visible = value; }
        public void Delete() => s.W.Comments.Remove(c);
    }

    /// <summary>Reads an .xls (NPOI) into an EPPlus package and writes values back.</summary>
    internal static class XlsBridge
    {
        public static ExcelPackage ToPackage(IWorkbook book)
        {
            var p = new ExcelPackage();
            for (int i = 0; i < book.NumberOfSheets; i++)
            {
                var sh = book.GetSheetAt(i); var ws = p.Workbook.Worksheets.Add(sh.SheetName);
                if (book.IsSheetHidden(i)) ws.Hidden = eWorkSheetHidden.Hidden;
                for (int r = sh.FirstRowNum; r <= sh.LastRowNum; r++)
                {
                    var row = sh.GetRow(r); if (row == null) continue;
                    if (row.ZeroHeight) ws.Row(r + 1).Hidden = true;
                    foreach (var cell in row.Cells)
                    {
                        // Formula cells come over as their cached results only and lose their
                        // formulas, and styles other than a date format are dropped; Excel would
                        // keep both.
                        var t = cell.CellType == CellType.Formula ? cell.CachedFormulaResultType : cell.CellType;
                        var x = ws.Cells[r + 1, cell.ColumnIndex + 1];
                        if (t == CellType.Numeric) { x.Value = cell.NumericCellValue; if (DateUtil.IsCellDateFormatted(cell)) x.Style.Numberformat.Format = "yyyy-mm-dd"; }
                        else if (t == CellType.String) x.Value = cell.StringCellValue;
                        else if (t == CellType.Boolean) x.Value = cell.BooleanCellValue;
                        else if (t == CellType.Error) x.Value = null;
                    }
                }
                for (int c = 0; c <= 255; c++) if (sh.IsColumnHidden(c)) ws.Column(c + 1).Hidden = true;
                foreach (var m in sh.MergedRegions) ws.Cells[m.FirstRow + 1, m.FirstColumn + 1, m.LastRow + 1, m.LastColumn + 1].Merge = true;
            }
            for (int i = 0; i < book.NumberOfNames; i++)
            {
                var n = book.GetNameAt(i);
                try
                {
                    var f = n.RefersToFormula; if (string.IsNullOrEmpty(f) || !f.Contains("!")) continue;
                    var sheet = f.Substring(0, f.LastIndexOf('!')).Trim('\''); var ws = p.Workbook.Worksheets[sheet]; if (ws == null) continue;
                    var rng = ws.Cells[f.Substring(f.LastIndexOf('!') + 1).Replace("$", "")];
                    if (n.SheetIndex >= 0) p.Workbook.Worksheets[n.SheetIndex + 1].Names.Add(n.NameName, rng); else p.Workbook.Names.Add(n.NameName, rng);
                }
                catch (Exception) { }
            }
            return p;
        }

        public static void WriteBack(ExcelPackage p, IWorkbook book)
        {
            foreach (var ws in p.Workbook.Worksheets)
            {
                var sh = book.GetSheet(ws.Name) ?? book.CreateSheet(ws.Name);
                if (ws.Dimension == null) continue;
                for (int r = ws.Dimension.Start.Row; r <= ws.Dimension.End.Row; r++)
                {
                    var row = sh.GetRow(r - 1) ?? sh.CreateRow(r - 1);
                    row.ZeroHeight = ws.Row(r).Hidden;
                    for (int c = ws.Dimension.Start.Column; c <= ws.Dimension.End.Column; c++)
                    {
                        var v = ws.Cells[r, c].Value; var cell = row.GetCell(c - 1);
                        if (v == null) { if (cell != null && cell.CellType != CellType.Formula) row.RemoveCell(cell); continue; }
                        cell = cell ?? row.CreateCell(c - 1);
                        // Cells that hold formulas in the .xls are left as they are, so a value
                        // written over one in the package is not saved, unlike Excel.
                        if (cell.CellType == CellType.Formula) continue;
                        if (v is string s) cell.SetCellValue(s);
                        else if (v is bool b) cell.SetCellValue(b);
                        else if (v is DateTime d) cell.SetCellValue(d);
                        else cell.SetCellValue(Convert.ToDouble(v));
                    }
                }
            }
        }
    }
}

namespace Microsoft.Office.Interop.Excel
{
    public class Window
    {
        readonly Workbook wb;
        internal Window(Workbook b) { wb = b; }
        public string Caption => wb.Name;
        public bool Visible { get; set; } = true;
        public bool DisplayZeros { get; set; } = true;
        public Range RangeSelection => wb.SelectionOf(wb.ActiveSheet as Worksheet);
        public void Activate() => wb.Activate();
    }

    public class WorksheetFunction
    {
        /// <summary>
        /// Only Range arguments count and only two are taken; numbers passed directly are ignored,
        /// unlike Excel's CountA and Sum.
        /// </summary>
        public double CountA(object Arg1, object Arg2 = null) => new[] { Arg1, Arg2 }.OfType<Range>().Sum(r => r.Cast<Range>().Count(c => c.W.Cells[c.Row1, c.Col1].Value != null && Convert.ToString(c.W.Cells[c.Row1, c.Col1].Value) != ""));
        public double Sum(object Arg1, object Arg2 = null) => new[] { Arg1, Arg2 }.OfType<Range>().Sum(r => r.Cast<Range>().Sum(c => c.W.Cells[c.Row1, c.Col1].Value is double d ? d : 0));
    }

    /// <summary>
    /// Does nothing; Excel would collapse or expand the outline to the levels given.
    /// </summary>
    public class Outline { public void ShowLevels(object RowLevels = null, object ColumnLevels = null) { } }

    /// <summary>A shape on a sheet: kept as its place and formats, not drawn or saved.</summary>
    public class Shape
    {
        public float Left { get; set; }
        public float Top { get; set; }
        public float Width { get; set; }
        public float Height { get; set; }
        public string Name { get; set; } = "";
        public Microsoft.Office.Core.FillFormat Fill { get; } = new Microsoft.Office.Core.FillFormat();
        public Microsoft.Office.Core.LineFormat Line { get; } = new Microsoft.Office.Core.LineFormat();
        internal Shapes Owner;
        public void Delete() => Owner?.list.Remove(this);
    }

    public class Shapes : XlList<Shape>
    {
        internal readonly List<Shape> list;
        public Shapes() : this(new List<Shape>()) { }
        Shapes(List<Shape> l) : base(() => l, x => x.Name) { list = l; }
        public Shape AddShape(Microsoft.Office.Core.MsoAutoShapeType Type, float Left, float Top, float Width, float Height)
        {
            var s = new Shape { Left = Left, Top = Top, Width = Width, Height = Height, Name = "Rectangle " + (list.Count + 1), Owner = this }; list.Add(s); return s;
        }
    }
}

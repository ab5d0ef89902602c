// Stand-in for Microsoft Word's interop API (Microsoft.Office.Interop.Word): Application, Documents,
// Document, Range, Selection, tables, fields, bookmarks and variables over the plain model in WordModel.cs.
// Formatting members keep what is set and change nothing else; there is no layout, page or printing.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;

namespace Microsoft.Office.Interop.Word
{
    /// <summary>1-based collection with a default Item, as Word's collections are.</summary>
    public class WordList<T> : IEnumerable<T>
    {
        internal Func<List<T>> Source;
        internal WordList(Func<List<T>> source) { Source = source; }
        public int Count => Source().Count;
        public T this[object index] => Pick(index);
        protected virtual T Pick(object index)
        {
            var l = Source();
            if (index is string s) return l.FirstOrDefault(x => string.Equals(NameOf(x), s, StringComparison.OrdinalIgnoreCase)) ?? throw new COMException("The requested member of the collection does not exist.");
            int i = Convert.ToInt32(index);
            if (i < 1 || i > l.Count) throw new COMException("The requested member of the collection does not exist.");
            return l[i - 1];
        }
        protected virtual string NameOf(T x) => x?.ToString();
        public T First => Source().FirstOrDefault();
        public T Last => Source().LastOrDefault();
        public IEnumerator<T> GetEnumerator() => Source().GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public delegate void DocumentEventHandler(Document Doc);
    public delegate void DocumentBeforeSaveEventHandler(Document Doc, ref bool SaveAsUI, ref bool Cancel);
    public delegate void DocumentBeforeCloseEventHandler(Document Doc, ref bool Cancel);
    public delegate void WindowSelectionChangeEventHandler(Selection Sel);

    public class _Application
    {
        internal readonly List<Document> docs = new List<Document>();
        internal Document active;
        public _Application() { Documents = new Documents(this); }
        public Documents Documents { get; }
        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();
        public Document ActiveDocument => active ?? throw new COMException("This command is not available because no document is open.");
        public Selection Selection => ActiveDocument.StorySel ?? ActiveDocument.Sel;
        public Window ActiveWindow => ActiveDocument.ActiveWindow;
        public string StatusBar { get; set; } = "";
        public bool ScreenUpdating { get; set; } = true;
        public WdAlertLevel DisplayAlerts { get; set; } = WdAlertLevel.wdAlertsAll;
        public bool Visible { get; set; }
        public string Name => "Microsoft Word";
        /// <summary>
        /// Always gives this fixed string, whereas Word reports the version that is actually
        /// running.
        /// </summary>
        public string Version => "16.0";
        public string Caption { get; set; } = "Microsoft Word";
        public UndoRecord UndoRecord { get; } = new UndoRecord();
        public Options Options { get; } = new Options();
        public _Application Application => this;
        /// <summary>
        /// Activate and ScreenRefresh do nothing here, whereas Word brings its window forward and
        /// redraws the screen.
        /// </summary>
        public void Activate() { }
        public void ScreenRefresh() { }
        public float CentimetersToPoints(float Centimeters) => Centimeters * 72f / 2.54f;
        public float PointsToCentimeters(float Points) => Points * 2.54f / 72f;
        public float LinesToPoints(float Lines) => Lines * 12f;
        public KeyBindings KeyBindings { get; } = new KeyBindings();
        public int BuildKeyCode(WdKey Arg1, object Arg2 = null, object Arg3 = null, object Arg4 = null)
            => (int)Arg1 + new[] { Arg2, Arg3, Arg4 }.Where(a => a != null).Sum(a => Convert.ToInt32(a));
        public TaskPanes TaskPanes { get; } = new TaskPanes();
        /// <summary>
        /// Holds only the Normal template here, whereas Word lists every open template.
        /// </summary>
        public WordList<Template> Templates => new WordList<Template>(() => new List<Template> { NormalTemplate });
        public Template NormalTemplate { get; } = new Template();
        public WordList<AddIn> AddIns { get; } = new WordList<AddIn>(() => new List<AddIn>());
        /// <summary>Copies styles etc. between files: a plain document keeps no such parts, so nothing is copied.</summary>
        public void OrganizerCopy(string Source, string Destination, string Name, WdOrganizerObject Object) { }
        /// <summary>
        /// Only closes the documents: with SaveChanges omitted, unsaved changes are dropped without
        /// the prompt Word would show. OriginalFormat and RouteDocument are ignored.
        /// </summary>
        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            foreach (var d in docs.ToList()) d.Close(SaveChanges);
        }
        public event DocumentEventHandler DocumentOpen, NewDocument, DocumentChange;
        public event DocumentBeforeSaveEventHandler DocumentBeforeSave;
        public event DocumentBeforeCloseEventHandler DocumentBeforeClose;
        public event WindowSelectionChangeEventHandler WindowSelectionChange;
        internal void OnOpen(Document d, bool isNew) { (isNew ? NewDocument : DocumentOpen)?.Invoke(d); DocumentChange?.Invoke(d); }
        /// <summary>
        /// SaveAsUI is always passed as false, so handlers never see the Save As request that Word
        /// signals when its dialog is to be shown.
        /// </summary>
        internal bool OnBeforeSave(Document d) { bool ui = false, cancel = false; DocumentBeforeSave?.Invoke(d, ref ui, ref cancel); return !cancel; }
        internal bool OnBeforeClose(Document d) { bool cancel = false; DocumentBeforeClose?.Invoke(d, ref cancel); return !cancel; }
        internal void OnSelection(Selection s) => WindowSelectionChange?.Invoke(s);
    }

    /// <summary>Word's application; CreateObject("Word.Application") and New ApplicationClass give one.</summary>
    [ComVisible(true), ProgId("Word.Application")]
    public class Application : _Application
    {
        static readonly List<Application> running = new List<Application>();
        public Application() { lock (running) running.Add(this); }
        /// <summary>The Word running in this process (the first created), or a new one.</summary>
        public static Application Running { get { lock (running) return running.FirstOrDefault() ?? new Application(); } }
        internal static IEnumerable<Application> All { get { lock (running) return running.ToList(); } }
    }

    [ComVisible(true)]
    public class ApplicationClass : Application { }

    public class UndoRecord
    {
        public bool IsRecordingCustomRecord { get; private set; }
        public string CustomRecordName { get; private set; } = "";
        public void StartCustomRecord(string Name = "") { IsRecordingCustomRecord = true; CustomRecordName = Name; }
        public void EndCustomRecord() { IsRecordingCustomRecord = false; CustomRecordName = ""; }
    }

    public class Options
    {
        public bool UpdateLinksAtOpen { get; set; } = true;
        public bool UpdateFieldsAtPrint { get; set; }
        public bool UpdateLinksAtPrint { get; set; }
        public WdColorIndex DefaultHighlightColorIndex { get; set; } = WdColorIndex.wdYellow;
    }

    public class Documents : WordList<Document>
    {
        readonly _Application app;
        internal Documents(_Application app) : base(() => app.docs) { this.app = app; }
        protected override string NameOf(Document d) => d.Name;
        protected override Document Pick(object index)
        {
            if (index is string s) { var d = app.docs.FirstOrDefault(x => string.Equals(x.Name, s, StringComparison.OrdinalIgnoreCase) || SamePath(x.FullName, s)); if (d != null) return d; }
            return base.Pick(index);
        }
        internal static bool SamePath(string a, string b) { try { return string.Equals(Path.GetFullPath(a), Path.GetFullPath(b), StringComparison.OrdinalIgnoreCase); } catch { return false; } }

        /// <summary>
        /// Only FileName and ReadOnly are used here; passwords, Format, Revert, Visible and the
        /// other arguments are ignored, whereas Word honours them.
        /// </summary>
        public Document Open(object FileName, object ConfirmConversions = null, object ReadOnly = null, object AddToRecentFiles = null,
            object PasswordDocument = null, object PasswordTemplate = null, object Revert = null, object WritePasswordDocument = null,
            object WritePasswordTemplate = null, object Format = null, object Encoding = null, object Visible = null,
            object OpenAndRepair = null, object DocumentDirection = null, object NoEncodingDialog = null, object XMLTransform = null)
        {
            var path = Path.GetFullPath(Convert.ToString(FileName));
            var open = app.docs.FirstOrDefault(d => SamePath(d.FullName, path));
            if (open != null) { app.active = open; return open; }
            if (!File.Exists(path)) throw new COMException("Sorry, we couldn't find your file: " + path);
            var doc = new Document(app, WDoc.Load(path), path) { ReadOnly = ReadOnly != null && Convert.ToBoolean(ReadOnly) };
            app.docs.Add(doc); app.active = doc; app.OnOpen(doc, false);
            return doc;
        }

        /// <summary>
        /// NewTemplate, DocumentType and Visible are ignored here.
        /// </summary>
        public Document Add(object Template = null, object NewTemplate = null, object DocumentType = null, object Visible = null)
        {
            var t = Convert.ToString(Template);
            var model = !string.IsNullOrEmpty(t) && File.Exists(t) ? WDoc.Load(t) : new WDoc();
            var doc = new Document(app, model, null);
            app.docs.Add(doc); app.active = doc; app.OnOpen(doc, true);
            return doc;
        }

        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            foreach (var d in app.docs.ToList()) d.Close(SaveChanges);
        }
    }

    public class _Document
    {
        internal readonly WDoc M; internal readonly _Application App; internal Selection Sel; static int untitled;
        // Header and footer stories: small documents of their own; StorySel is the selection while one is being edited.
        internal _Document Main; internal Selection StorySel; readonly Dictionary<string, Document> stories = new Dictionary<string, Document>();
        internal Document Story(string key) => stories.TryGetValue(key, out var d) ? d : stories[key] = new Document(App, new WDoc(), FullName + "#" + key) { Main = this };
        internal _Document(_Application app, WDoc model, string path)
        {
            App = app; M = model; M.Owner = (Document)this; FullName = path ?? "Document" + (++untitled);
            Sel = new Selection((Document)this, 0, 0);
            Bookmarks = new Bookmarks((Document)this); Variables = new Variables((Document)this);
            ActiveWindow = new Window((Document)this);
        }
        public string FullName { get; private set; }
        public string Name => System.IO.Path.GetFileName(FullName);
        public string Path => System.IO.Path.GetDirectoryName(FullName) ?? "";
        public bool Saved { get; set; } = true;
        public bool ReadOnly { get; internal set; }
        public _Application Application => App;
        public object Parent => App;
        public Window ActiveWindow { get; }
        public Bookmarks Bookmarks { get; }
        public Variables Variables { get; }
        public WdProtectionType ProtectionType { get; private set; } = WdProtectionType.wdNoProtection;
        public Range Content => new Range((Document)this, 0, M.Text.Length);
        public Range Range(object Start = null, object End = null)
            => new Range((Document)this, Start == null ? 0 : Convert.ToInt32(Start), End == null ? M.Text.Length : Convert.ToInt32(End));
        public Tables Tables => Content.Tables;
        public Paragraphs Paragraphs => Content.Paragraphs;
        public Fields Fields => Content.Fields;
        public Sections Sections => Content.Sections;
        public Styles Styles => new Styles((Document)this);
        public PageSetup PageSetup { get; } = new PageSetup();
        /// <summary>
        /// Pages and lines are always 1. Every statistic other than characters counts runs of
        /// non-space text, so a paragraph count also comes out as a word count, unlike in Word.
        /// </summary>
        public int ComputeStatistics(WdStatistic Statistic, object IncludeFootnotesAndEndnotes = null)
            => Statistic == WdStatistic.wdStatisticPages || Statistic == WdStatistic.wdStatisticLines ? 1
             : Statistic == WdStatistic.wdStatisticCharacters ? M.Text.Count(c => !char.IsControl(c)) : Regex.Matches(M.Text, @"\S+").Count;
        public void Activate() { App.active = (Document)this; }
        public void Select() => Sel.SetRange(0, M.Text.Length);
        /// <summary>
        /// Only records the type: editing is not blocked and the password is ignored, so Unprotect
        /// succeeds with any password, whereas Word refuses a wrong one.
        /// </summary>
        public void Protect(WdProtectionType Type, object NoReset = null, object Password = null, object UseIRM = null, object EnforceStyleLock = null) => ProtectionType = Type;
        public void Unprotect(object Password = null) => ProtectionType = WdProtectionType.wdNoProtection;
        /// <summary>
        /// This method and SelectAllEditableRanges do nothing here, whereas Word deletes or selects
        /// the editable ranges.
        /// </summary>
        public void DeleteAllEditableRanges(object EditorID = null) { }
        public void SelectAllEditableRanges(object EditorID = null) { }
        public Shape Background { get; } = new Shape();
        /// <summary>
        /// Holds only the main text story here, whereas Word also includes the header, footer and
        /// other stories in use.
        /// </summary>
        public WordList<Range> StoryRanges => new WordList<Range>(() => new List<Range> { Content });
        public Comments Comments => Content.Comments;
        public bool FormattingShowNextLevel { get; set; }
        public WdShowFilter FormattingShowFilter { get; set; }
        /// <summary>
        /// Always gives false and changes nothing, whereas Word undoes the last actions.
        /// </summary>
        public bool Undo(object Times = null) => false;

        /// <summary>
        /// A document that has never been saved is written as its name plus ".docx" under the
        /// current directory with no dialog, whereas Word shows the Save As dialog.
        /// </summary>
        public void Save()
        {
            if (!App.OnBeforeSave((Document)this)) return;
            if (!File.Exists(FullName) && !System.IO.Path.IsPathRooted(FullName)) FullName = System.IO.Path.GetFullPath(FullName + ".docx");
            M.Save(FullName); Saved = true;
        }

        /// <summary>
        /// Raises no DocumentBeforeSave event, unlike Word. Only FileName and FileFormat are used,
        /// and every format except plain text is written the same way.
        /// </summary>
        public void SaveAs(object FileName = null, object FileFormat = null, object LockComments = null, object Password = null,
            object AddToRecentFiles = null, object WritePassword = null, object ReadOnlyRecommended = null, object EmbedTrueTypeFonts = null,
            object SaveNativePictureFormat = null, object SaveFormsData = null, object SaveAsAOCELetter = null, object Encoding = null,
            object InsertLineBreaks = null, object AllowSubstitutions = null, object LineEnding = null, object AddBiDiMarks = null, object CompatibilityMode = null)
        {
            if (FileName != null) FullName = System.IO.Path.GetFullPath(Convert.ToString(FileName));
            if (FileFormat != null && (WdSaveFormat)Convert.ToInt32(FileFormat) == WdSaveFormat.wdFormatText) { File.WriteAllText(FullName, M.Text.Replace("\a", "")); Saved = true; return; }
            M.Save(FullName); Saved = true;
        }


        /// <summary>
        /// With SaveChanges omitted or set to prompt, unsaved changes are dropped without the
        /// question Word would ask.
        /// </summary>
        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            if (!App.OnBeforeClose((Document)this)) return;
            if (SaveChanges != null && Convert.ToInt32(SaveChanges) == (int)WdSaveOptions.wdSaveChanges && !Saved) Save();
            App.docs.Remove((Document)this);
            if (App.active == this) App.active = App.docs.LastOrDefault();
        }

        internal void Changed() { Saved = false; M.Touch(); }
    }

    public class Document : _Document
    {
        internal Document(_Application app, WDoc model, string path) : base(app, model, path) { }
        /// <summary>A new blank document in a new Word application, as creating the COM class does.</summary>
        public Document() : base(new Application(), new WDoc(), null) { App.docs.Add(this); App.active = this; }
        /// <summary>The plain model keeps no undo history.</summary>
        public void UndoClear() { }
    }

    public class DocumentClass : Document { internal DocumentClass(_Application app, WDoc model, string path) : base(app, model, path) { } }

    public class Window
    {
        readonly Document doc;
        internal Window(Document d) { doc = d; }
        static int handles = 0x10000;
        /// <summary>A number of its own per window, standing for the window handle.</summary>
        public int Hwnd { get; } = System.Threading.Interlocked.Increment(ref handles);
        public View View { get; } = new View();
        public Selection Selection => doc.Sel;
        public Document Document => doc;
        public bool Visible { get; set; } = true;
        public void Activate() => doc.Activate();
        public void ToggleRibbon() { }
        public Pane ActivePane => new Pane(View);
    }

    public class View
    {
        public WdViewType Type { get; set; } = WdViewType.wdPrintView;
        public WdSeekView SeekView { get; set; }
        public bool ShowAll { get; set; }
        public bool ShowBookmarks { get; set; }
        public int ShadeEditableRanges { get; set; }
        public bool DisplayBackgrounds { get; set; }
        public bool ShowSpaces { get; set; }
        public bool ShowHyphens { get; set; }
        public bool ShowHiddenText { get; set; }
        public bool ShowObjectAnchors { get; set; }
        public bool ShowTabs { get; set; }
        public bool ShowOptionalBreaks { get; set; }
        public bool ShowParagraphs { get; set; }
        public bool ShowTextBoundaries { get; set; }
        public int ShowXMLMarkup { get; set; }
        public int ShownHeadingLevel { get; private set; } = 9;
        public void ShowHeading(int Level) => ShownHeadingLevel = Level;
    }

    public class PageSetup
    {
        public float TopMargin { get; set; } = 72;
        public float BottomMargin { get; set; } = 72;
        public float LeftMargin { get; set; } = 90;
        public float RightMargin { get; set; } = 90;
        public float PageWidth { get; set; } = 595.3f;
        public float PageHeight { get; set; } = 841.9f;
        public float HeaderDistance { get; set; } = 42.55f;
        public float FooterDistance { get; set; } = 49.6f;
        public int Orientation { get; set; }
    }

    /// <summary>A span [Start, End) of a document's story text.</summary>
    public class Range
    {
        internal readonly Document Doc; int start, end; internal Field Part; internal bool IsCode;
        internal Range(Document doc, int start, int end) { Doc = doc; SetRange(start, end); }
        internal WDoc M => Doc.M;

        public int Start { get => Part != null ? Part.Pos : start; set { start = Clamp(value); if (end < start) end = start; } }
        public int End { get => Part != null ? Part.Pos + (IsCode ? 0 : Part.ResultText.Length) : end; set { end = Clamp(value); if (start > end) start = end; } }
        int Clamp(int v) => Math.Max(0, Math.Min(v, M.Text.Length));
        public void SetRange(int Start, int End) { start = Clamp(Math.Min(Start, End)); end = Clamp(Math.Max(Start, End)); Moved(); }
        internal virtual void Moved() { }
        public Document Document => Doc;
        public _Application Application => Doc.Application;

        public string Text
        {
            get { if (Part != null) return IsCode ? Part.CodeText : Part.ResultText; var t = M.Text; int s = Math.Min(Start, t.Length); return t.Substring(s, Math.Max(0, Math.Min(End, t.Length) - s)); }
            set
            {
                if (Part != null) { if (IsCode) Part.CodeText = value ?? ""; else Part.ResultText = value ?? ""; Doc.Changed(); return; }
                M.Replace(start, end, value); Doc.Changed(); end = Clamp(start + (value ?? "").Length); Moved();
            }
        }

        public Range Duplicate => new Range(Doc, Start, End);
        public void Collapse(object Direction = null)
        {
            if (Direction != null && Convert.ToInt32(Direction) == (int)WdCollapseDirection.wdCollapseEnd) SetRange(End, End); else SetRange(Start, Start);
        }
        public void Select() { if (Doc.Main != null) { Doc.Main.StorySel = Doc.Sel; Doc.Sel.SetRange(Start, End); return; } Doc.Activate(); Doc.StorySel = null; Doc.Sel.SetRange(Start, End); }
        /// <summary>Adds the text after the range; a range that ends with a cell's end mark gets it at the end of the cell's text.</summary>
        public void InsertAfter(string Text)
        {
            int s = Start, e = End, at = M.CellsIn(e - 1, e - 1).FirstOrDefault(c => c.End == e)?.Paras.Last().End ?? e;
            M.Replace(at, at, Text); Doc.Changed(); SetRange(s, e + Text.Length);
        }
        /// <summary>
        /// Unit and Count are ignored, and 1 is returned even when nothing was removed. A collapsed
        /// range deletes nothing here, whereas Word deletes the next character.
        /// </summary>
        public object Delete(object Unit = null, object Count = null) { Text = ""; return 1; }
        /// <summary>
        /// Only paragraph units are handled; any other unit moves by characters. Count is returned
        /// even when the move stops at an end of the story, whereas Word returns the units it
        /// actually moved.
        /// </summary>
        public int Move(object Unit = null, object Count = null)
        {
            int n = Count == null ? 1 : Convert.ToInt32(Count);
            var u = Unit == null ? WdUnits.wdCharacter : (WdUnits)Convert.ToInt32(Unit);
            if (u == WdUnits.wdParagraph)
            {
                var ps = M.ParasIn(0, M.Text.Length); int i = ps.FindIndex(p => p.End + 1 > Start);
                i = Math.Max(0, Math.Min(ps.Count - 1, i + n)); SetRange(ps[i].Start, ps[i].Start); return n;
            }
            SetRange(Start + n, Start + n); return n;
        }

        public object Information(WdInformation Type)
        {
            var c = M.CellsIn(Start, Start).FirstOrDefault(); var ce = M.CellsIn(Math.Max(Start, End - 1), Math.Max(Start, End - 1)).FirstOrDefault() ?? c;
            switch (Type)
            {
                case WdInformation.wdWithInTable: return c != null;
                case WdInformation.wdStartOfRangeRowNumber: return c == null ? -1 : c.Row.Table.Rows.IndexOf(c.Row) + 1;
                case WdInformation.wdEndOfRangeRowNumber: return ce == null ? -1 : ce.Row.Table.Rows.IndexOf(ce.Row) + ce.RowSpan;
                case WdInformation.wdStartOfRangeColumnNumber: return c == null ? -1 : c.Row.Cells.IndexOf(c) + 1;
                case WdInformation.wdEndOfRangeColumnNumber: return ce == null ? -1 : ce.Row.Cells.IndexOf(ce) + 1;
                case WdInformation.wdMaximumNumberOfRows: return c == null ? -1 : c.Row.Table.Rows.Count;
                case WdInformation.wdMaximumNumberOfColumns: return c == null ? -1 : c.Row.Table.Rows.Max(r => r.Cells.Count);
                default: return 1; // pages, sections: a plain document is one page of one section
            }
        }

        public Tables Tables => new Tables(Doc, () => M.TablesIn(Start, End).Select(t => new Table(Doc, t)).ToList());
        public Cells Cells => new Cells(Doc, () => M.CellsIn(Start, End).Select(c => new Cell(Doc, c)).ToList());
        public Rows Rows => new Rows(Doc, null, () => M.CellsIn(Start, End).Select(c => c.Row).Distinct().Select(r => new Row(Doc, r)).ToList());
        public Paragraphs Paragraphs => new Paragraphs(() => M.ParasIn(Start, End).Select(p => new Paragraph(Doc, p)).ToList());
        public Fields Fields => new Fields(Doc, this);
        public Bookmarks Bookmarks => new Bookmarks(Doc, this);
        public Sections Sections => new Sections(() => new List<Section> { new Section(Doc) });
        public Find Find => find ?? (find = new Find(this)); Find find;
        ParagraphFormat pf; Font font;
        /// <summary>
        /// Setting this property is ignored here, whereas Word applies the given formatting to the
        /// range.
        /// </summary>
        public ParagraphFormat ParagraphFormat { get => pf ?? (pf = new ParagraphFormat(this)); set { } }
        /// <summary>
        /// Font, HighlightColorIndex and Shading belong to this Range object only, so another Range
        /// over the same text starts with fresh values, whereas Word formats the text itself.
        /// </summary>
        public Font Font { get => font ?? (font = new Font()); set => font = value; }
        public WdColorIndex HighlightColorIndex { get; set; }
        public Shading Shading { get; } = new Shading();
        Borders borders; // of the cells in the range, when there are any
        public Borders Borders { get { var cs = M.CellsIn(Start, End); return cs.Count > 0 ? new Borders(cs) : borders ?? (borders = new Borders()); } }
        public object Style
        {
            get { var p = M.ParasIn(Start, End).FirstOrDefault(); return p == null ? null : new Style(Doc, M.StyleName(p.StyleId)); }
            set { var name = value is Style s ? s.NameLocal : Convert.ToString(value); foreach (var p in M.ParasIn(Start, End)) p.StyleId = M.StyleId(name); Doc.Changed(); }
        }
        /// <summary>A bookmark's range, or the start of the first, last, next, previous or Count-th table or field (a plain document is one section and one page).</summary>
        public Range GoTo(object What = null, object Which = null, object Count = null, object Name = null)
        {
            var what = What == null ? WdGoToItem.wdGoToPage : (WdGoToItem)Convert.ToInt32(What); var _ = M.Text;
            if (what == WdGoToItem.wdGoToBookmark && Name != null) return Doc.Bookmarks[Convert.ToString(Name)].Range;
            var at = (what == WdGoToItem.wdGoToTable ? M.Tables.Select(t => t.Start) : what == WdGoToItem.wdGoToField ? M.Fields.Select(f => f.Pos) : new[] { 0 }).Cast<int?>().ToList();
            int n = Count == null ? 1 : Convert.ToInt32(Count); var which = Which == null ? WdGoToDirection.wdGoToAbsolute : (WdGoToDirection)Convert.ToInt32(Which);
            var pos = which == WdGoToDirection.wdGoToLast ? at.LastOrDefault() : which == WdGoToDirection.wdGoToNext ? at.Where(p => p > Start).ElementAtOrDefault(n - 1)
                : which == WdGoToDirection.wdGoToPrevious ? at.Where(p => p < Start).Reverse().ElementAtOrDefault(n - 1) : at.ElementAtOrDefault(n - 1);
            return new Range(Doc, pos ?? Start, pos ?? Start);
        }
        /// <summary>
        /// Only paragraph units are handled; any other unit steps by characters, unlike Word, which
        /// also steps by words, sentences and other units.
        /// </summary>
        public Range Next(object Unit = null, object Count = null) => Step(Unit, Count == null ? 1 : Convert.ToInt32(Count));
        public Range Previous(object Unit = null, object Count = null) => Step(Unit, -(Count == null ? 1 : Convert.ToInt32(Count)));
        Range Step(object Unit, int n)
        {
            var u = Unit == null ? WdUnits.wdCharacter : (WdUnits)Convert.ToInt32(Unit);
            if (u == WdUnits.wdParagraph)
            {
                var ps = M.ParasIn(0, M.Text.Length); int i = n > 0 ? ps.FindLastIndex(p => p.Start < Math.Max(End, Start + 1)) + n : ps.FindIndex(p => p.End + 1 > Start) + n;
                return i < 0 || i >= ps.Count ? null : new Paragraph(Doc, ps[i]).Range;
            }
            int at = n > 0 ? End + n - 1 : Start + n;
            return at < 0 || at >= M.Text.Length ? null : new Range(Doc, at, at + 1);
        }
        public WordList<Range> Characters => new WordList<Range>(() => Enumerable.Range(Start, End - Start).Select(i => new Range(Doc, i, i + 1)).ToList());
        /// <summary>
        /// Editors, ListFormat and Revisions are new, empty objects on each call and are not read
        /// from the text.
        /// </summary>
        public Editors Editors => new Editors();
        public ListFormat ListFormat => new ListFormat();
        public Comments Comments => new Comments(Doc, this);
        public Revisions Revisions => new Revisions();
        public int ComputeStatistics(WdStatistic Statistic) => Statistic == WdStatistic.wdStatisticPages || Statistic == WdStatistic.wdStatisticLines ? 1
             : Statistic == WdStatistic.wdStatisticCharacters ? Text.Count(c => !char.IsControl(c)) : Regex.Matches(Text, @"\S+").Count;
        /// <summary>
        /// Copy and Paste use plain text held within this process instead of the system clipboard,
        /// so formatting is not carried and other programs see nothing.
        /// </summary>
        public void Copy() => Clip.Text = Text;
        public void Paste() => Text = Clip.Text;
        public override string ToString() => Text;
    }

    internal static class Clip { public static string Text = ""; }

    /// <summary>The selection of a document: a range that the user (or code) has selected.</summary>
    public class Selection : Range
    {
        internal Selection(Document doc, int s, int e) : base(doc, s, e) { }
        /// <summary>Inserts the text of the paragraphs of a .docx file at the selection.</summary>
        public void InsertFile(string FileName, object Range = null, object ConfirmConversions = null, object Link = null, object Attachment = null)
        {
            var m = WDoc.Load(FileName); Text = m.Text; Collapse(WdCollapseDirection.wdCollapseEnd);
        }
        /// <summary>The style separator is a hidden paragraph mark; the plain model keeps no hidden marks.</summary>
        public void InsertStyleSeparator() { }
        internal override void Moved() => Doc?.Application?.OnSelection(this);
        public Range Range => new Range(Doc, Start, End);
        /// <summary>
        /// Tells only an insertion point from a normal selection, whereas Word also reports column,
        /// row and other selection types.
        /// </summary>
        public WdSelectionType Type => Start == End ? WdSelectionType.wdSelectionIP : WdSelectionType.wdSelectionNormal;
        public void TypeText(string Text) { base.Text = Text; Collapse(WdCollapseDirection.wdCollapseEnd); }
        /// <summary>
        /// Unit is ignored and the move is always by characters, whereas Word also moves by words,
        /// cells and other units.
        /// </summary>
        public int MoveRight(object Unit = null, object Count = null, object Extend = null) => Step(Count, 1, Extend);
        /// <summary>Moves the insertion point forward to the first of the given characters (or the end of the story).</summary>
        public int MoveUntil(object Cset, object Count = null) { string cs = Convert.ToString(Cset), t = M.Text; int p = End, from = p; while (p < t.Length && cs.IndexOf(t[p]) < 0) p++; SetRange(p, p); return p - from; }
        public int MoveLeft(object Unit = null, object Count = null, object Extend = null) => Step(Count, -1, Extend);
        /// <summary>
        /// Outside a table, or with a unit other than a line or a row, the move is by paragraphs
        /// rather than lines as in Word. Extend is ignored.
        /// </summary>
        public int MoveDown(object Unit = null, object Count = null, object Extend = null)
        {
            var c = M.CellsIn(Start, Start).FirstOrDefault();
            if (c != null && (Unit == null || Convert.ToInt32(Unit) == (int)WdUnits.wdLine || Convert.ToInt32(Unit) == (int)WdUnits.wdRow))
            {
                var t = c.Row.Table; int r = t.Rows.IndexOf(c.Row) + (Count == null ? 1 : Convert.ToInt32(Count)), col = c.Row.Cells.IndexOf(c);
                if (r < t.Rows.Count) { var n = t.Rows[r].Cells[Math.Min(col, t.Rows[r].Cells.Count - 1)]; SetRange(n.Start, n.Start); return 1; }
            }
            return Move(WdUnits.wdParagraph, Count);
        }
        int Step(object Count, int sign, object Extend)
        {
            int n = (Count == null ? 1 : Convert.ToInt32(Count)) * sign;
            if (Extend != null && Convert.ToInt32(Extend) == 1) SetRange(Start, End + n); else { int p = (n > 0 ? End : Start) + n; SetRange(p, p); }
            return Math.Abs(n);
        }
        public void SelectRow() { var c = M.CellsIn(Start, Start).FirstOrDefault(); if (c != null) SetRange(c.Row.Start, c.Row.End); }
        /// <summary>
        /// Does nothing here, whereas Word selects the column.
        /// </summary>
        public void SelectColumn() { }
        /// <summary>Adds NumRows rows, each as wide as the last selected row, below that row.</summary>
        public void InsertRowsBelow(object NumRows = null)
        {
            var last = M.CellsIn(Start, Math.Max(Start, End - 1)).LastOrDefault()?.Row; if (last == null) return;
            for (int i = 0; i < (NumRows == null ? 1 : Convert.ToInt32(NumRows)); i++) last.Table.AddRow(last.Cells.Count, last.Table.Rows.IndexOf(last) + 1);
            Doc.Changed();
        }
        public void SelectCell() { var c = M.CellsIn(Start, Start).FirstOrDefault(); if (c != null) SetRange(c.Start, c.End); }
        public new Range GoTo(object What = null, object Which = null, object Count = null, object Name = null)
        { var r = base.GoTo(What, Which, Count, Name); SetRange(r.Start, r.Start); return this.Range; }
        public HeaderFooter HeaderFooter => new HeaderFooter((Document)(Doc.Main ?? Doc), Doc.Main != null ? Doc.FullName.Split('#').Last() : "Header");
        public void EscapeKey() { if (Doc.Main != null) Doc.Main.StorySel = null; else Collapse(); }
    }

    public class Paragraphs : WordList<Paragraph>
    {
        internal Paragraphs(Func<List<Paragraph>> src) : base(src) { }
        public ParagraphFormat Format { get => First?.Format; set { } }
    }

    public class Paragraph
    {
        internal readonly WPara P; readonly Document doc;
        internal Paragraph(Document d, WPara p) { doc = d; P = p; }
        public Range Range => new Range(doc, P.Start, P.End + (P.Cell != null && P.Cell.Paras.Last() == P ? 2 : 1));
        public object Style { get => Range.Style; set => Range.Style = value; }
        public int ParaID => P.ParaId;
        public WdOutlineLevel OutlineLevel { get => (WdOutlineLevel)P.Outline; set { P.Outline = (int)value; doc.Changed(); } }
        public ParagraphFormat Format { get => new ParagraphFormat(Range); set { } }
        public WdParagraphAlignment Alignment { get => (WdParagraphAlignment)P.Format.Alignment; set => P.Format.Alignment = (int)value; }
        /// <summary>
        /// Count is ignored, so this method and Previous always step exactly one paragraph, whereas
        /// Word steps Count paragraphs.
        /// </summary>
        public Paragraph Next(object Count = null) { var ps = doc.M.AllParas().ToList(); int i = ps.IndexOf(P) + 1; return i < ps.Count ? new Paragraph(doc, ps[i]) : null; }
        public Paragraph Previous(object Count = null) { var ps = doc.M.AllParas().ToList(); int i = ps.IndexOf(P) - 1; return i >= 0 ? new Paragraph(doc, ps[i]) : null; }
    }

    /// <summary>Paragraph formatting of the paragraphs of a range; values are kept, not laid out.</summary>
    public class ParagraphFormat
    {
        readonly Range r;
        internal ParagraphFormat(Range r) { this.r = r; }
        /// <summary>
        /// An object made this way is tied to no text. Alignment and the other paragraph-backed
        /// values read defaults and drop what is set, so a style's paragraph format here keeps
        /// nothing, unlike in Word.
        /// </summary>
        public ParagraphFormat() { }
        WParaFormat F => r?.M.ParasIn(r.Start, r.End).FirstOrDefault()?.Format ?? new WParaFormat();
        void Set(Action<WParaFormat> a) { if (r == null) return; foreach (var p in r.M.ParasIn(r.Start, r.End)) a(p.Format); }
        public WdParagraphAlignment Alignment { get => (WdParagraphAlignment)F.Alignment; set => Set(f => f.Alignment = (int)value); }
        public WdOutlineLevel OutlineLevel
        {
            get => (WdOutlineLevel)(r?.M.ParasIn(r.Start, r.End).FirstOrDefault()?.Outline ?? 10);
            set { if (r == null) return; foreach (var p in r.M.ParasIn(r.Start, r.End)) { p.Outline = (int)value; p.Format.OutlineLevel = (int)value; } r.Doc.Changed(); }
        }
        public float SpaceBefore { get => F.SpaceBefore; set => Set(f => f.SpaceBefore = value); }
        public float SpaceAfter { get => F.SpaceAfter; set => Set(f => f.SpaceAfter = value); }
        public float LineSpacing { get => F.LineSpacing; set => Set(f => f.LineSpacing = value); }
        public WdLineSpacing LineSpacingRule { get => (WdLineSpacing)F.LineSpacingRule; set => Set(f => f.LineSpacingRule = (int)value); }
        public float FirstLineIndent { get => F.FirstLineIndent; set => Set(f => f.FirstLineIndent = value); }
        public float LeftIndent { get => F.LeftIndent; set => Set(f => f.LeftIndent = value); }
        public float RightIndent { get => F.RightIndent; set => Set(f => f.RightIndent = value); }
        public float CharacterUnitFirstLineIndent { get => F.CharacterUnitFirstLineIndent; set => Set(f => f.CharacterUnitFirstLineIndent = value); }
        public _Application Application => r?.Application;
        /// <summary>
        /// Values from here on stay on this object and reach no paragraph, whereas Word applies
        /// them to the text.
        /// </summary>
        public float LineUnitBefore { get; set; }
        public float LineUnitAfter { get; set; }
        public float CharacterUnitLeftIndent { get; set; }
        public float CharacterUnitRightIndent { get; set; }
        public int DisableLineHeightGrid { get; set; }
        public int SpaceBeforeAuto { get; set; }
        public int SpaceAfterAuto { get; set; }
        public int MirrorIndents { get; set; }
        public int AutoAdjustRightIndent { get; set; }
        public Shading Shading { get; } = new Shading();
        public TabStops TabStops { get; } = new TabStops();
        public void IndentCharWidth(short Count) => CharacterUnitLeftIndent = Count;
        public void IndentFirstLineCharWidth(short Count) => CharacterUnitFirstLineIndent = Count;
    }

    public class Font
    {
        public string Name { get; set; } = "";
        public string NameFarEast { get; set; } = "";
        public string NameAscii { get; set; } = "";
        public string NameOther { get; set; } = "";
        public float Size { get; set; } = 10.5f;
        public int Bold { get; set; }
        public int Italic { get; set; }
        public WdUnderline Underline { get; set; }
        public WdColor Color { get; set; } = WdColor.wdColorAutomatic;
        public int ColorIndex { get; set; }
        public Shading Shading { get; } = new Shading();
    }

    public class Style : IConvertible
    {
        readonly Document doc;
        internal Style(Document d, string name) { doc = d; NameLocal = name; }
        public string NameLocal { get; set; }
        public string Name => NameLocal;
        public Font Font { get; } = new Font();
        public ParagraphFormat ParagraphFormat { get; set; } = new ParagraphFormat();
        public WdStyleType Type { get; set; } = WdStyleType.wdStyleTypeParagraph;
        /// <summary>
        /// Delete does nothing, and the style's Font is applied to no text.
        /// </summary>
        public void Delete() { }
        public override string ToString() => NameLocal;
        TypeCode IConvertible.GetTypeCode() => TypeCode.Object;
        string IConvertible.ToString(IFormatProvider p) => NameLocal;
        object IConvertible.ToType(Type t, IFormatProvider p) => t == typeof(string) ? NameLocal : throw new InvalidCastException();
        bool IConvertible.ToBoolean(IFormatProvider p) => throw new InvalidCastException();
        byte IConvertible.ToByte(IFormatProvider p) => throw new InvalidCastException();
        char IConvertible.ToChar(IFormatProvider p) => throw new InvalidCastException();
        DateTime IConvertible.ToDateTime(IFormatProvider p) => throw new InvalidCastException();
        decimal IConvertible.ToDecimal(IFormatProvider p) => throw new InvalidCastException();
        double IConvertible.ToDouble(IFormatProvider p) => throw new InvalidCastException();
        short IConvertible.ToInt16(IFormatProvider p) => throw new InvalidCastException();
        int IConvertible.ToInt32(IFormatProvider p) => throw new InvalidCastException();
        long IConvertible.ToInt64(IFormatProvider p) => throw new InvalidCastException();
        sbyte IConvertible.ToSByte(IFormatProvider p) => throw new InvalidCastException();
        float IConvertible.ToSingle(IFormatProvider p) => throw new InvalidCastException();
        ushort IConvertible.ToUInt16(IFormatProvider p) => throw new InvalidCastException();
        uint IConvertible.ToUInt32(IFormatProvider p) => throw new InvalidCastException();
        ulong IConvertible.ToUInt64(IFormatProvider p) => throw new InvalidCastException();
    }

    public class Styles : WordList<Style>
    {
        readonly Document doc;
        internal Styles(Document d) : base(() => d.M.StyleNames.Values.Distinct().Select(n => new Style(d, n)).ToList()) { doc = d; }
        /// <summary>
        /// Any name gives a style here, whereas Word raises an error for a style the document does
        /// not define.
        /// </summary>
        protected override Style Pick(object index) => index is string s ? new Style(doc, s) : base.Pick(index);
        public Style Add(string Name, object Type = null) { if (!doc.M.StyleNames.ContainsKey(Name)) doc.M.StyleNames[Name] = Name; return new Style(doc, Name); }
    }

    public class Shading
    {
        public WdColor BackgroundPatternColor { get; set; } = WdColor.wdColorAutomatic;
        public WdColor ForegroundPatternColor { get; set; } = WdColor.wdColorAutomatic;
        public WdTextureIndex Texture { get; set; }
    }

    /// <summary>A border. One taken from a range of table cells stands for that edge of those cells (Parts): what is set on it is set on them.</summary>
    public class Border
    {
        internal List<Border> Parts = new List<Border>(); WdLineStyle style; WdLineWidth width = WdLineWidth.wdLineWidth050pt; WdColor color = WdColor.wdColorAutomatic;
        public WdLineStyle LineStyle { get => style; set { style = value; Parts.ForEach(p => p.LineStyle = value); } }
        public WdLineWidth LineWidth { get => width; set { width = value; Parts.ForEach(p => p.LineWidth = value); } }
        public WdColor Color { get => color; set { color = value; Parts.ForEach(p => p.Color = value); } }
        public bool Visible { get => LineStyle != WdLineStyle.wdLineStyleNone; set => LineStyle = value ? WdLineStyle.wdLineStyleSingle : WdLineStyle.wdLineStyleNone; }
    }

    public class Borders : IEnumerable<Border>
    {
        readonly Dictionary<WdBorderType, Border> all = new Dictionary<WdBorderType, Border>(); readonly List<WCell> cells = new List<WCell>();
        public Borders() { }
        internal Borders(List<WCell> cells) { this.cells = cells; }
        public Border this[WdBorderType index] => all.TryGetValue(index, out var b) ? b : all[index] = new Border { Parts = cells.Where(c => OnEdge(c, index)).Select(c => c.Borders[index]).ToList() };
        bool OnEdge(WCell c, WdBorderType t) => t == WdBorderType.wdBorderTop ? c.Row == cells[0].Row : t == WdBorderType.wdBorderBottom ? c.Row == cells.Last().Row
            : t == WdBorderType.wdBorderLeft ? cells.First(x => x.Row == c.Row) == c : t != WdBorderType.wdBorderRight || cells.Last(x => x.Row == c.Row) == c;
        /// <summary>
        /// Count is always 6, and enumeration yields only the borders already read through the
        /// indexer, whereas Word enumerates every border.
        /// </summary>
        public int Count => 6;
        public IEnumerator<Border> GetEnumerator() => all.Values.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Section
    {
        readonly Document doc;
        internal Section(Document d) { doc = d; }
        public Range Range => doc.Content;
        public int Index => 1;
        public PageSetup PageSetup => doc.PageSetup;
        public HeadersFooters Headers => new HeadersFooters(doc, "Header");
        public HeadersFooters Footers => new HeadersFooters(doc, "Footer");
    }

    public class Sections : WordList<Section> { internal Sections(Func<List<Section>> s) : base(s) { } }

    public class HeadersFooters : WordList<HeaderFooter>
    {
        internal HeadersFooters(Document d, string kind) : base(() => new List<HeaderFooter> { new HeaderFooter(d, kind) }) { }
        /// <summary>
        /// Every index gives the primary header or footer; first-page and even-page ones are not
        /// kept apart as they are in Word.
        /// </summary>
        protected override HeaderFooter Pick(object index) => First;
    }

    /// <summary>The one (primary) header or footer of the document, kept in memory as a story of its own (not saved).</summary>
    public class HeaderFooter
    {
        readonly Document doc; readonly string kind;
        internal HeaderFooter(Document d, string kind) { doc = d; this.kind = kind; }
        public Range Range => doc.Story(kind).Content;
        /// <summary>
        /// Always false here, whereas Word reports true for the primary header or footer.
        /// </summary>
        public bool Exists => false;
        public bool LinkToPrevious { get; set; } = true;
        public PageNumbers PageNumbers { get; } = new PageNumbers();
    }

    public class PageNumbers
    {
        public WdPageNumberStyle NumberStyle { get; set; }
        public bool RestartNumberingAtSection { get; set; }
        public int StartingNumber { get; set; } = 1;
    }

    public class Tables : WordList<Table>
    {
        readonly Document doc;
        internal Tables(Document d, Func<List<Table>> src) : base(src) { doc = d; }
        public _Application Application => doc.Application;
        public Table Add(Range Range, int NumRows, int NumColumns, object DefaultTableBehavior = null, object AutoFitBehavior = null)
        {
            int at = Range.Start; Range.Text = "";
            var t = doc.M.AddTable(at, NumRows, NumColumns); doc.Changed(); return new Table(doc, t);
        }
        public int NestingLevel => 1;
    }

    public class Table
    {
        internal readonly WTable T; readonly Document doc;
        internal Table(Document d, WTable t) { doc = d; T = t; }
        public override bool Equals(object o) => o is Table x && x.T == T;
        public override int GetHashCode() => T.GetHashCode();
        public Range Range { get { var _ = doc.M.Text; return new Range(doc, T.Start, T.End); } }
        public string Title { get => T.Title; set { T.Title = value ?? ""; doc.Changed(); } }
        public string Descr { get => T.Descr; set { T.Descr = value ?? ""; doc.Changed(); } }
        public Cell Cell(int Row, int Column)
        {
            if (Row < 1 || Row > T.Rows.Count || Column < 1 || Column > T.Rows[Row - 1].Cells.Count || T.Rows[Row - 1].Cells[Column - 1].Continue) throw new COMException("The requested member of the collection does not exist.");
            return new Cell(doc, T.Rows[Row - 1].Cells[Column - 1]);
        }
        public Rows Rows => new Rows(doc, T, () => T.Rows.Select(r => new Row(doc, r)).ToList());
        public Columns Columns => new Columns(doc, T);
        /// <summary>
        /// Always empty: tables nested in a table or a cell are not modelled here.
        /// </summary>
        public Tables Tables => new Tables(doc, () => new List<Table>());
        public _Application Application => doc.Application;
        public Document Parent => doc;
        public int NestingLevel => 1;
        public Borders Borders => T.Borders;
        public Shading Shading { get; } = new Shading();
        public object Style { get => T.StyleName; set { T.StyleName = value is Style s ? s.NameLocal : Convert.ToString(value); } }
        public bool AllowAutoFit { get; set; }
        public float PreferredWidth { get; set; }
        public WdPreferredWidthType PreferredWidthType { get; set; }
        public float TopPadding { get => T.TopPadding; set => T.TopPadding = value; }
        public float BottomPadding { get => T.BottomPadding; set => T.BottomPadding = value; }
        public float LeftPadding { get => T.LeftPadding; set => T.LeftPadding = value; }
        public float RightPadding { get => T.RightPadding; set => T.RightPadding = value; }
        /// <summary>
        /// Does nothing here.
        /// </summary>
        public void AutoFitBehavior(WdAutoFitBehavior Behavior) { }
        public void Select() => Range.Select();
        public void Delete() { doc.M.Blocks.Remove(T); doc.Changed(); }
        public Table Split(object BeforeRow)
        {
            int i = BeforeRow is Row r ? T.Rows.IndexOf(r.R) : Convert.ToInt32(BeforeRow) - 1;
            var n = new WTable(); n.Rows.AddRange(T.Rows.Skip(i)); T.Rows.RemoveRange(i, T.Rows.Count - i);
            int at = doc.M.Blocks.IndexOf(T); doc.M.Blocks.Insert(at + 1, new WPara()); doc.M.Blocks.Insert(at + 2, n); doc.Changed();
            return new Table(doc, n);
        }
    }

    public class Rows : WordList<Row>
    {
        readonly Document doc; readonly WTable t;
        internal Rows(Document d, WTable t, Func<List<Row>> src) : base(src) { doc = d; this.t = t; }
        public Row Add(object BeforeRow = null)
        {
            var tb = t ?? First?.R.Table; int at = BeforeRow is Row b ? tb.Rows.IndexOf(b.R) : -1;
            var r = tb.AddRow(tb.Rows.Count == 0 ? 1 : tb.Rows.Max(x => x.Cells.Count), at); doc.Changed(); return new Row(doc, r);
        }
        public int HeadingFormat { get => this.All(r => r.R.Heading) ? -1 : 0; set { foreach (var r in this) r.R.Heading = value != 0; doc.Changed(); } }
        /// <summary>
        /// These values stay on this object and reach no row.
        /// </summary>
        public WdRowAlignment Alignment { get; set; }
        public float Height { get => First?.Height ?? 0; set { foreach (var r in this) r.Height = value; } }
        public WdRowHeightRule HeightRule { get => First?.HeightRule ?? 0; set { foreach (var r in this) r.HeightRule = value; } }
        public bool AllowBreakAcrossPages { get; set; } = true;
        public float LeftIndent { get; set; }
        public int WrapAroundText { get; set; }
        public _Application Application => doc.Application;
        public void Delete() { foreach (var r in this.ToList()) r.Delete(); }
        public void Select() { var l = this.ToList(); if (l.Count > 0) new Range(doc, l[0].Range.Start, l.Last().Range.End).Select(); }
    }

    public class Row
    {
        internal readonly WRow R; readonly Document doc;
        internal Row(Document d, WRow r) { doc = d; R = r; }
        public Range Range { get { var _ = doc.M.Text; return new Range(doc, R.Start, R.End); } }
        public Cells Cells => new Cells(doc, () => R.Cells.Where(c => !c.Continue).Select(c => new Cell(doc, c)).ToList());
        public int Index => R.Table.Rows.IndexOf(R) + 1;
        public bool IsFirst => Index == 1;
        public bool IsLast => Index == R.Table.Rows.Count;
        public int HeadingFormat { get => R.Heading ? -1 : 0; set { R.Heading = value != 0; doc.Changed(); } }
        public float Height { get => R.Height; set => R.Height = value; }
        public WdRowHeightRule HeightRule { get => (WdRowHeightRule)R.HeightRule; set => R.HeightRule = (int)value; }
        public bool AllowBreakAcrossPages { get; set; } = true;
        /// <summary>
        /// Shading and Borders are fresh for each Row object and tied to no cell, so values set on
        /// them are not kept, unlike in Word.
        /// </summary>
        public Shading Shading { get; } = new Shading();
        public Borders Borders { get; } = new Borders();
        public Row Next => Index < R.Table.Rows.Count ? new Row(doc, R.Table.Rows[Index]) : null;
        public Row Previous => Index > 1 ? new Row(doc, R.Table.Rows[Index - 2]) : null;
        public void Delete() { R.Table.Rows.Remove(R); doc.Changed(); }
        public void Select() => Range.Select();
    }

    public class Columns : WordList<Column>
    {
        readonly Document doc; readonly WTable t;
        internal Columns(Document d, WTable t) : base(() => Enumerable.Range(1, t.Columns).Select(i => new Column(d, t, i)).ToList()) { doc = d; this.t = t; }
        public Column Add(object BeforeColumn = null)
        {
            int at = BeforeColumn is Column c ? c.Index - 1 : -1;
            foreach (var r in t.Rows) { var n = new WCell(r); if (at < 0 || at > r.Cells.Count) r.Cells.Add(n); else r.Cells.Insert(at, n); }
            doc.Changed(); return new Column(doc, t, at < 0 ? Count : at + 1);
        }
        public float Width { get; set; }
        public void Select() { }
        /// <summary>Gives every cell of a row the same share of the row's width.</summary>
        public void DistributeWidth()
        {
            foreach (var r in t.Rows) { float w = r.Cells.Sum(x => x.Width) / Math.Max(1, r.Cells.Count); foreach (var x in r.Cells) x.Width = w; }
            doc.Changed();
        }
    }

    public class Column
    {
        readonly Document doc; readonly WTable t;
        internal Column(Document d, WTable t, int i) { doc = d; this.t = t; Index = i; }
        public int Index { get; }
        public Cells Cells => new Cells(doc, () => t.Rows.Where(r => r.Cells.Count >= Index && !r.Cells[Index - 1].Continue).Select(r => new Cell(doc, r.Cells[Index - 1])).ToList());
        public float Width { get; set; }
        public void Delete() { foreach (var r in t.Rows) if (r.Cells.Count >= Index) r.Cells.RemoveAt(Index - 1); doc.Changed(); }
        public void Select() { }
    }

    public class Cells : WordList<Cell>
    {
        readonly Document doc;
        internal Cells(Document d, Func<List<Cell>> src) : base(src) { doc = d; }
        /// <summary>
        /// Shading, Borders, Width and Height stay on this object; SetWidth resizes no cell,
        /// whereas Word resizes them.
        /// </summary>
        public Shading Shading { get; } = new Shading();
        public Borders Borders { get; } = new Borders();
        public WdCellVerticalAlignment VerticalAlignment { get => First?.VerticalAlignment ?? 0; set { foreach (var c in this) c.VerticalAlignment = value; } }
        public float Width { get; set; }
        public float Height { get; set; }
        public void SetWidth(float ColumnWidth, object RulerStyle = null) => Width = ColumnWidth;
        public void Merge() { var l = this.ToList(); if (l.Count > 1) l[0].Merge(l.Last()); }
        public void Split(object NumRows = null, object NumColumns = null, object MergeBeforeSplit = null) { foreach (var c in this.ToList()) c.Split(NumRows, NumColumns); }
        public void Delete(object ShiftCells = null) { foreach (var c in this.ToList()) c.Delete(); }
    }

    public class Cell
    {
        internal readonly WCell C; readonly Document doc;
        internal Cell(Document d, WCell c) { doc = d; C = c; }
        public override bool Equals(object o) => o is Cell x && x.C == C;
        public override int GetHashCode() => C.GetHashCode();
        public Range Range { get { var _ = doc.M.Text; return new Range(doc, C.Start, C.End); } }
        public int RowIndex => C.Row.Table.Rows.IndexOf(C.Row) + 1;
        public int ColumnIndex => C.Row.Cells.IndexOf(C) + 1;
        public Row Row => new Row(doc, C.Row);
        public Column Column => new Column(doc, C.Row.Table, ColumnIndex);
        public Tables Tables => new Tables(doc, () => new List<Table>());
        public _Application Application => doc.Application;
        public float PreferredWidth { get => C.Width; set => C.Width = value; }
        public WdPreferredWidthType PreferredWidthType { get; set; } = WdPreferredWidthType.wdPreferredWidthPoints;
        public Shading Shading { get; } = new Shading();
        public Borders Borders => C.Borders;
        public WdCellVerticalAlignment VerticalAlignment { get => (WdCellVerticalAlignment)C.VerticalAlignment; set => C.VerticalAlignment = (int)value; }
        public float Width { get => C.Width; set => C.Width = value; }
        public float Height { get => C.Row.Height; set => C.Row.Height = value; }
        public WdRowHeightRule HeightRule { get => (WdRowHeightRule)C.Row.HeightRule; set => C.Row.HeightRule = (int)value; }
        public Cell Next { get { var l = C.Row.Table.Rows.SelectMany(r => r.Cells).Where(c => !c.Continue).ToList(); int i = l.IndexOf(C) + 1; return i < l.Count ? new Cell(doc, l[i]) : null; } }
        public Cell Previous { get { var l = C.Row.Table.Rows.SelectMany(r => r.Cells).Where(c => !c.Continue).ToList(); int i = l.IndexOf(C) - 1; return i >= 0 ? new Cell(doc, l[i]) : null; } }
        public void Select() => Range.Select();
        public void Delete(object ShiftCells = null) { C.Row.Cells.Remove(C); doc.Changed(); }
        /// <summary>Joins the cells of one row from this to MergeTo; their text goes into this cell.</summary>
        public void Merge(Cell MergeTo)
        {
            // When MergeTo is in another row, only its text moves and both cells remain, whereas
            // Word merges them into one cell.
            var r = C.Row; if (MergeTo.C.Row != r) { C.Paras.AddRange(MergeTo.C.Paras); MergeTo.C.Paras.Clear(); MergeTo.C.Paras.Add(new WPara { Cell = MergeTo.C }); doc.Changed(); return; }
            int a = r.Cells.IndexOf(C), b = r.Cells.IndexOf(MergeTo.C);
            foreach (var x in r.Cells.Skip(a + 1).Take(b - a).ToList()) { C.Paras.AddRange(x.Paras.Where(p => p.Text.Length > 0)); r.Cells.Remove(x); }
            doc.Changed();
        }
        /// <summary>Splits into NumColumns cells; NumRows parts of a vertical merge become cells of their own, each split likewise.</summary>
        public void Split(object NumRows = null, object NumColumns = null)
        {
            int n = NumColumns == null ? 1 : Convert.ToInt32(NumColumns), at = C.Row.Cells.IndexOf(C), rows = Math.Max(1, Math.Min(C.RowSpan, NumRows == null ? 1 : Convert.ToInt32(NumRows)));
            foreach (var r in C.Row.Table.Rows.Skip(RowIndex - 1).Take(rows)) { r.Cells[at].Continue = false; for (int i = 1; i < n; i++) r.Cells.Insert(at + i, new WCell(r)); }
            C.RowSpan -= rows - 1; doc.Changed();
        }
        public void SetWidth(float ColumnWidth, object RulerStyle = null) => Width = ColumnWidth;
    }

    public class Fields : WordList<Field>
    {
        readonly Document doc; readonly Range range;
        internal Fields(Document d, Range r) : base(() => FieldsIn(d, r)) { doc = d; range = r; }
        static List<Field> FieldsIn(Document d, Range r)
        {
            var _ = d.M.Text; int s = r.Start, e = r.End;
            return d.M.Fields.Where(f => s == e ? f.Pos <= s && s <= f.Pos + f.ResultText.Length : f.Pos >= s && f.Pos < e).ToList();
        }
        /// <summary>
        /// PreserveFormatting is ignored. A type with no keyword in Keyword is added as a code
        /// holding only Text.
        /// </summary>
        public Field Add(Range Range, object Type = null, object Text = null, object PreserveFormatting = null)
        {
            var t = Type == null ? WdFieldType.wdFieldEmpty : (WdFieldType)Convert.ToInt32(Type);
            var kw = Field.Keyword(t); var code = (kw.Length > 0 ? " " + kw + " " : " ") + Convert.ToString(Text ?? "") + " ";
            int at = Range.Start; if (Range.End > at) Range.Text = "";
            var f = new Field(code, "") { M = doc.M }; doc.M.InsertField(at, f); f.Update(); doc.Changed();
            return f;
        }
        public int Update() { foreach (var f in this) f.Update(); return 0; }
        public void Unlink() { foreach (var f in this.ToList()) f.Unlink(); }
        public bool Locked { get => this.Any(f => f.Locked); set { foreach (var f in this) f.Locked = value; } }
    }

    /// <summary>A field: its code text and its result text; Update computes DOCVARIABLE, PAGE and NUMPAGES-like results.</summary>
    public class Field
    {
        internal string CodeText, ResultText; internal int Pos; internal WDoc M;
        internal Field(string code, string result) { CodeText = code ?? ""; ResultText = result ?? ""; }
        Document Doc => M?.Owner;
        public Range Code => new Range(Doc, Pos, Pos) { Part = this, IsCode = true };
        public Range Result { get => new Range(Doc, Pos, Pos) { Part = this }; set => ResultText = value?.Text ?? ""; }
        public WdFieldType Type
        {
            get
            {
                var kw = CodeText.Trim().Split(' ', '\t')[0].ToUpperInvariant();
                foreach (WdFieldType t in Enum.GetValues(typeof(WdFieldType))) if (Keyword(t) == kw && kw.Length > 0) return t;
                return WdFieldType.wdFieldEmpty;
            }
        }
        internal static string Keyword(WdFieldType t)
        {
            switch (t)
            {
                case WdFieldType.wdFieldDocVariable: return "DOCVARIABLE";
                case WdFieldType.wdFieldPage: return "PAGE";
                case WdFieldType.wdFieldNumPages: return "NUMPAGES";
                case WdFieldType.wdFieldSectionPages: return "SECTIONPAGES";
                case WdFieldType.wdFieldLink: return "LINK";
                case WdFieldType.wdFieldListNum: return "LISTNUM";
                default: return "";
            }
        }
        public bool Locked { get; set; }
        public bool ShowCodes { get; set; }
        public int Index => M == null ? 0 : M.Fields.IndexOf(this) + 1;
        /// <summary>
        /// Only DOCVARIABLE, page-count and LISTNUM results are computed, and every page count is
        /// 1. Other fields keep their result, and true is returned even when nothing changed.
        /// </summary>
        public bool Update()
        {
            if (Locked || Doc == null) return true;
            var parts = Regex.Match(CodeText, "^\\s*\\S+\\s+(\"[^\"]*\"|\\S+)");
            var arg = parts.Success ? parts.Groups[1].Value.Trim('"') : "";
            switch (Type)
            {
                case WdFieldType.wdFieldDocVariable: ResultText = Doc.M.Vars.TryGetValue(arg, out var v) ? v : "Error! No document variable supplied."; break;
                case WdFieldType.wdFieldPage: case WdFieldType.wdFieldNumPages: case WdFieldType.wdFieldSectionPages: ResultText = "1"; break;
                case WdFieldType.wdFieldListNum: ResultText = (Doc.M.Fields.Where(f => f.Type == WdFieldType.wdFieldListNum).ToList().IndexOf(this) + 1).ToString(); break;
            }
            Doc.Changed(); return true;
        }
        public void Unlink() => M?.RemoveField(this, true);
        public void Delete() => M?.RemoveField(this, false);
        public void Select() { var d = Doc; d?.Activate(); d?.Sel.SetRange(Pos, Pos + ResultText.Length); }
    }

    public class Bookmarks : WordList<Bookmark>
    {
        readonly Document doc;
        internal Bookmarks(Document d, Range within = null)
            : base(() => d.M.Marks.Where(m => within == null || m.Value[0] >= within.Start && m.Value[1] <= within.End).OrderBy(m => m.Value[0]).Select(m => new Bookmark(d, m.Key)).ToList()) { doc = d; this.within = within; }
        readonly Range within;
        protected override string NameOf(Bookmark b) => b.Name;
        /// <summary>
        /// Any name is accepted here, whereas Word raises an error for a name that is not a valid
        /// bookmark name.
        /// </summary>
        public Bookmark Add(string Name, object Range = null)
        {
            var r = Range as Range ?? within ?? doc.Sel; doc.M.Marks[Name] = new[] { r.Start, r.End }; doc.Saved = false; return new Bookmark(doc, Name);
        }
        public bool Exists(string Name) => doc.M.Marks.ContainsKey(Name);
    }

    public class Bookmark
    {
        readonly Document doc;
        internal Bookmark(Document d, string name) { doc = d; Name = name; }
        public string Name { get; }
        int[] Span => doc.M.Marks.TryGetValue(Name, out var s) ? s : throw new COMException("The requested member of the collection does not exist.");
        public Range Range => new Range(doc, Span[0], Span[1]);
        public int Start { get => Span[0]; set => Span[0] = value; }
        public int End { get => Span[1]; set => Span[1] = value; }
        public bool Empty => Span[0] == Span[1];
        public void Delete() { doc.M.Marks.Remove(Name); doc.Saved = false; }
        public void Select() => Range.Select();
    }

    public class Variables : WordList<Variable>
    {
        readonly Document doc;
        internal Variables(Document d) : base(() => d.M.Vars.Keys.Select(k => new Variable(d, k)).ToList()) { doc = d; }
        protected override string NameOf(Variable v) => v.Name;
        public Variable Add(string Name, object Value = null)
        {
            if (doc.M.Vars.ContainsKey(Name)) throw new COMException("This variable already exists.");
            doc.M.Vars[Name] = Convert.ToString(Value ?? ""); doc.Saved = false; return new Variable(doc, Name);
        }
    }

    public class Variable
    {
        readonly Document doc;
        internal Variable(Document d, string name) { doc = d; Name = name; }
        public string Name { get; }
        public string Value { get => doc.M.Vars.TryGetValue(Name, out var v) ? v : throw new COMException("Object has been deleted."); set { doc.M.Vars[Name] = value ?? ""; doc.Saved = false; } }
        public int Index => doc.M.Vars.Keys.ToList().IndexOf(Name) + 1;
        public void Delete() { doc.M.Vars.Remove(Name); doc.Saved = false; }
    }

    /// <summary>Find over the text of a range; on success the range (or selection) becomes the match.</summary>
    public class Find
    {
        readonly Range r;
        internal Find(Range r) { this.r = r; }
        public string Text { get; set; } = "";
        public Replacement Replacement { get; } = new Replacement();
        public bool Forward { get; set; } = true;
        public WdFindWrap Wrap { get; set; }
        public bool Format { get; set; }
        public bool MatchCase { get; set; }
        public bool MatchWholeWord { get; set; }
        public bool MatchWildcards { get; set; }
        public bool MatchByte { get; set; }
        public bool MatchSoundsLike { get; set; }
        public bool MatchAllWordForms { get; set; }
        public Range Parent => r;
        public bool Found { get; private set; }
        public void ClearFormatting() { }
        /// <summary>
        /// Format, MatchByte, MatchSoundsLike, MatchAllWordForms and the Kashida, diacritic, Alef
        /// Hamza and control options have no effect here.
        /// </summary>
        public bool Execute(object FindText = null, object MatchCase = null, object MatchWholeWord = null, object MatchWildcards = null,
            object MatchSoundsLike = null, object MatchAllWordForms = null, object Forward = null, object Wrap = null, object Format = null,
            object ReplaceWith = null, object Replace = null, object MatchKashida = null, object MatchDiacritics = null,
            object MatchAlefHamza = null, object MatchControl = null)
        {
            if (FindText != null) Text = Convert.ToString(FindText);
            if (MatchCase != null) this.MatchCase = Convert.ToBoolean(MatchCase);
            if (MatchWholeWord != null) this.MatchWholeWord = Convert.ToBoolean(MatchWholeWord);
            if (MatchWildcards != null) this.MatchWildcards = Convert.ToBoolean(MatchWildcards);
            if (Forward != null) this.Forward = Convert.ToBoolean(Forward);
            if (Wrap != null) this.Wrap = (WdFindWrap)Convert.ToInt32(Wrap);
            if (ReplaceWith != null) Replacement.Text = Convert.ToString(ReplaceWith);
            var mode = Replace == null ? WdReplace.wdReplaceNone : (WdReplace)Convert.ToInt32(Replace);
            // With MatchWildcards set, the text is used as a .NET regular expression, whose syntax
            // differs from Word's wildcards. Otherwise only ^p, ^t and ^? are translated, and
            // other special codes are matched literally.
            var pat = this.MatchWildcards ? Text : Regex.Escape(Text ?? "").Replace("\\^p", "\r").Replace("\\^t", "\t").Replace("\\^\\?", ".");
            if (this.MatchWholeWord) pat = "\\b" + pat + "\\b";
            var re = new Regex(pat, this.MatchCase ? RegexOptions.None : RegexOptions.IgnoreCase);
            var doc = r.Doc; bool isSel = r is Selection;
            int s = r.Start, e = r.End; bool whole = s == e || isSel && s == e;
            if (whole || this.Wrap == WdFindWrap.wdFindContinue && isSel) { if (s == e) e = doc.M.Text.Length; }
            if (mode == WdReplace.wdReplaceAll)
            {
                int n = 0, pos = s, stop = e;
                while (true)
                {
                    var m = re.Match(doc.M.Text.Substring(0, stop), pos);
                    if (!m.Success || m.Length == 0) break;
                    // The replacement is inserted as written, or with .NET $ substitutions in
                    // wildcard mode, so Word codes such as ^p or \1 in it are not translated.
                    var rep = this.MatchWildcards ? m.Result(Replacement.Text ?? "") : Replacement.Text ?? "";
                    doc.M.Replace(m.Index, m.Index + m.Length, rep); doc.Changed();
                    pos = m.Index + rep.Length; stop += rep.Length - m.Length; n++;
                }
                if (!whole) r.End = stop; // the range now ends where its changed text ends
                Found = n > 0; return Found;
            }
            var text = doc.M.Text.Substring(0, e);
            Match hit = this.Forward ? re.Match(text, s) : re.Matches(text.Substring(0, e)).Cast<Match>().LastOrDefault(m => m.Index >= s && m.Index + m.Length <= e);
            if ((hit == null || !hit.Success) && this.Wrap == WdFindWrap.wdFindContinue && s > 0) hit = re.Match(doc.M.Text);
            Found = hit != null && hit.Success && hit.Length > 0;
            if (!Found) return false;
            r.SetRange(hit.Index, hit.Index + hit.Length);
            if (mode == WdReplace.wdReplaceOne) r.Text = Replacement.Text ?? "";
            return true;
        }
    }

    public class Replacement
    {
        public string Text { get; set; } = "";
        public void ClearFormatting() { }
    }
}

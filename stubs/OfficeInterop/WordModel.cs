// Stand-in for Microsoft Word (Microsoft.Office.Interop.Word): the plain document model behind it.
// A document is a list of paragraphs and tables; text positions are those of the flat story text
// (paragraph mark "\r", end of cell and end of row "\r\a"). Read from and written to .docx with
// DocumentFormat.OpenXml. No layout, pagination, printing or rendering.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace Microsoft.Office.Interop.Word
{
    internal class WPiece { public string Text = ""; public Field Field; public string Shown => Field != null ? Field.ResultText : Text; }

    internal class WPara
    {
        public List<WPiece> Pieces = new List<WPiece>();
        static int ids = 0x1000; public int ParaId = ++ids; public string StyleId; public int Outline = 10; public WCell Cell; public WParaFormat Format = new WParaFormat();
        public string Text => string.Concat(Pieces.Select(p => p.Shown));
        public int Start, End; // End: before the mark
        public void SetText(string s) { Pieces.Clear(); Pieces.Add(new WPiece { Text = s }); }
    }

    internal class WParaFormat { public float SpaceBefore, SpaceAfter, LineSpacing = 12, FirstLineIndent, LeftIndent, RightIndent, CharacterUnitFirstLineIndent; public int Alignment, LineSpacingRule, OutlineLevel = 10; }

    internal class WCell
    {
        public List<WPara> Paras = new List<WPara>();
        public WRow Row; public int Start, End;
        public bool Continue; public int RowSpan = 1, Span = 1; public float Width; // Continue: lower part of a vertical merge (not a cell of its own)
        public int VerticalAlignment; public Borders Borders = new Borders();
        public WCell(WRow row) { Row = row; Paras.Add(new WPara { Cell = this }); }
    }

    internal class WRow { public List<WCell> Cells = new List<WCell>(); public WTable Table; public int Start, End; public bool Heading; public float Height; public int HeightRule; }

    internal class WTable
    {
        public List<WRow> Rows = new List<WRow>(); public string Title = "", Descr = "", StyleName; public int Start, End, GridCols; public Borders Borders = new Borders();
        public float TopPadding, BottomPadding, LeftPadding, RightPadding;
        public int Columns => Math.Max(GridCols, Rows.Count == 0 ? 0 : Rows.Max(r => r.Cells.Sum(c => c.Span)));
        public WRow AddRow(int cols, int at = -1)
        {
            var r = new WRow { Table = this };
            for (int i = 0; i < cols; i++) r.Cells.Add(new WCell(r));
            if (at < 0) Rows.Add(r); else Rows.Insert(at, r);
            return r;
        }
    }

    internal class WDoc
    {
        public List<object> Blocks = new List<object>(); // WPara or WTable
        public Dictionary<string, string> Vars = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, int[]> Marks = new Dictionary<string, int[]>(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, string> StyleNames = new Dictionary<string, string>();
        public string StylesXml;
        string text; public List<WPara> Paras = new List<WPara>(); public List<WTable> Tables = new List<WTable>();
        public List<Field> Fields = new List<Field>(); public Document Owner; public List<Comment> Comments = new List<Comment>();

        public WDoc() { Blocks.Add(new WPara()); }

        public void Touch() { text = null; }
        public string Text { get { if (text == null) Layout(); return text; } }

        void Layout()
        {
            var sb = new StringBuilder(); Paras.Clear(); Tables.Clear(); Fields.Clear();
            void Para(WPara p, bool lastInCell)
            {
                p.Start = sb.Length;
                foreach (var pc in p.Pieces) { if (pc.Field != null) { pc.Field.Pos = sb.Length; pc.Field.M = this; Fields.Add(pc.Field); } sb.Append(pc.Shown); }
                p.End = sb.Length; sb.Append(lastInCell ? "\r\a" : "\r"); Paras.Add(p);
            }
            foreach (var b in Blocks)
            {
                if (b is WPara p) { p.Cell = null; Para(p, false); continue; }
                var t = (WTable)b; t.Start = sb.Length; Tables.Add(t);
                foreach (var r in t.Rows)
                {
                    r.Table = t; r.Start = sb.Length;
                    foreach (var c in r.Cells)
                    {
                        c.Row = r; c.Start = sb.Length;
                        if (c.Continue) { c.End = c.Start; continue; }
                        for (int i = 0; i < c.Paras.Count; i++) { c.Paras[i].Cell = c; Para(c.Paras[i], i == c.Paras.Count - 1); }
                        c.End = sb.Length;
                    }
                    sb.Append("\r\a"); r.End = sb.Length;
                }
                t.End = sb.Length;
            }
            text = sb.ToString();
        }

        public List<WPara> ParasIn(int s, int e) { var _ = Text; return Paras.Where(p => p.End + 1 > s && p.Start < Math.Max(e, s + 1)).ToList(); }
        public List<WTable> TablesIn(int s, int e) { var _ = Text; return Tables.Where(t => t.End > s && t.Start < Math.Max(e, s + 1)).ToList(); }
        public List<WCell> CellsIn(int s, int e) { var _ = Text; return Tables.SelectMany(t => t.Rows).SelectMany(r => r.Cells).Where(c => !c.Continue && c.End > s && c.Start < Math.Max(e, s + 1)).ToList(); }

        // Replaces the text of [s, e) with value; paragraph marks inside the span join paragraphs of one container.
        public void Replace(int s, int e, string value)
        {
            var ps = ParasIn(s, e);
            if (ps.Count == 0) { var last = (WPara)(Blocks.LastOrDefault(b => b is WPara) ?? AddPara()); ps.Add(last); s = e = last.End; }
            var first = ps[0];
            int a = Math.Max(0, Math.Min(s, first.End) - first.Start);
            var keepHead = Cut(first, 0, a);
            var lastP = ps.Where(p => p.Cell == first.Cell).Last();
            int b2 = Math.Max(0, Math.Min(Math.Max(e, s), lastP.End) - lastP.Start);
            var keepTail = Cut(lastP, b2, int.MaxValue);
            foreach (var p in ps.Skip(1))
            {
                if (p.Cell == first.Cell && p != lastP) Remove(p);
                else if (p.Cell != first.Cell) { int x = Math.Max(0, e - p.Start); p.Pieces = Cut(p, Math.Min(x, p.Text.Length), int.MaxValue); }
            }
            if (lastP != first) Remove(lastP);
            first.Pieces = keepHead; first.Pieces.Add(new WPiece { Text = value ?? "" }); first.Pieces.AddRange(keepTail);
            Touch();
        }

        WPara AddPara() { var p = new WPara(); Blocks.Add(p); Touch(); return p; }
        void Remove(WPara p) { if (p.Cell != null) { if (p.Cell.Paras.Count > 1) p.Cell.Paras.Remove(p); } else Blocks.Remove(p); }

        static List<WPiece> Cut(WPara p, int from, int to)
        {
            var res = new List<WPiece>(); int pos = 0;
            foreach (var pc in p.Pieces)
            {
                var t = pc.Shown; int s = pos, e = pos + t.Length; pos = e;
                if (e <= from && t.Length > 0 || s >= to) continue;
                if (pc.Field != null) { if (s >= from && e <= to) res.Add(pc); continue; }
                int a = Math.Max(from, s) - s, b = Math.Min(to, e) - s;
                if (b > a) res.Add(new WPiece { Text = t.Substring(a, b - a) });
            }
            return res;
        }

        public void InsertField(int at, Field f)
        {
            var p = ParasIn(at, at).FirstOrDefault() ?? (WPara)Blocks.Last(b => b is WPara);
            int off = Math.Max(0, Math.Min(at, p.End) - p.Start);
            var head = Cut(p, 0, off); var tail = Cut(p, off, int.MaxValue);
            p.Pieces = head; p.Pieces.Add(new WPiece { Field = f }); p.Pieces.AddRange(tail); Touch();
        }

        public void RemoveField(Field f, bool keepResult)
        {
            foreach (var p in AllParas())
                for (int i = 0; i < p.Pieces.Count; i++)
                    if (p.Pieces[i].Field == f) { if (keepResult) p.Pieces[i] = new WPiece { Text = f.ResultText }; else p.Pieces.RemoveAt(i); Touch(); return; }
        }

        public IEnumerable<WPara> AllParas()
        {
            foreach (var b in Blocks)
                if (b is WPara p) yield return p;
                else foreach (var c in ((WTable)b).Rows.SelectMany(r => r.Cells)) foreach (var q in c.Paras) yield return q;
        }

        public WTable AddTable(int at, int rows, int cols)
        {
            var p = ParasIn(at, at).FirstOrDefault(x => x.Cell == null);
            var t = new WTable(); for (int i = 0; i < rows; i++) t.AddRow(cols);
            int idx = p == null ? Blocks.Count : Blocks.IndexOf(p);
            Blocks.Insert(idx, t);
            if (idx == Blocks.Count - 1) Blocks.Add(new WPara());
            Touch(); return t;
        }

        public string StyleName(string id) => id == null ? "Normal" : StyleNames.TryGetValue(id, out var n) ? n : id;
        public string StyleId(string name) => StyleNames.FirstOrDefault(kv => string.Equals(kv.Value, name, StringComparison.OrdinalIgnoreCase)).Key ?? name;

        // ---- .docx read / write ----
        public static WDoc Load(string path)
        {
            // Only paragraphs and tables directly under the body are read, and comments are not
            // loaded. Section properties, headers, footers, content controls and any other body
            // child are dropped, whereas Word opens all of them.
            var d = new WDoc(); d.Blocks.Clear();
            using (var wd = WordprocessingDocument.Open(path, false))
            {
                var main = wd.MainDocumentPart;
                var styles = main.StyleDefinitionsPart?.Styles;
                var outl = new Dictionary<string, int>();
                if (styles != null)
                {
                    d.StylesXml = styles.OuterXml;
                    foreach (var s in styles.Elements<W.Style>())
                    {
                        if (s.StyleId == null) continue;
                        d.StyleNames[s.StyleId] = s.StyleName?.Val?.Value ?? s.StyleId;
                        var ol = s.StyleParagraphProperties?.OutlineLevel?.Val;
                        if (ol != null) outl[s.StyleId] = ol.Value + 1;
                    }
                }
                var vars = main.DocumentSettingsPart?.Settings?.GetFirstChild<W.DocumentVariables>();
                if (vars != null) foreach (var v in vars.Elements<W.DocumentVariable>()) d.Vars[v.Name?.Value ?? ""] = v.Val?.Value ?? "";
                foreach (var el in main.Document.Body.Elements())
                {
                    if (el is W.Paragraph wp) d.Blocks.Add(ReadPara(wp, outl, null));
                    else if (el is W.Table wt) d.Blocks.Add(ReadTable(wt, outl));
                }
            }
            if (!d.Blocks.Any(b => b is WPara)) d.Blocks.Add(new WPara());
            return d;
        }

        static WTable ReadTable(W.Table wt, Dictionary<string, int> outl)
        {
            var t = new WTable();
            var pr = wt.GetFirstChild<W.TableProperties>();
            t.Title = pr?.GetFirstChild<W.TableCaption>()?.Val?.Value ?? "";
            t.Descr = pr?.GetFirstChild<W.TableDescription>()?.Val?.Value ?? "";
            t.StyleName = pr?.TableStyle?.Val?.Value;
            t.GridCols = wt.GetFirstChild<W.TableGrid>()?.Elements<W.GridColumn>().Count() ?? 0;
            foreach (var wr in wt.Elements<W.TableRow>())
            {
                var r = new WRow { Table = t };
                r.Heading = wr.TableRowProperties?.GetFirstChild<W.TableHeader>() != null;
                foreach (var wc in wr.Elements<W.TableCell>())
                {
                    var c = new WCell(r); c.Paras.Clear();
                    var tcp = wc.TableCellProperties;
                    var vm = tcp?.VerticalMerge;
                    if (vm != null && (vm.Val == null || vm.Val.Value == W.MergedCellValues.Continue))
                    {
                        c.Continue = true;
                        var top = t.Rows.Select(x => x.Cells.ElementAtOrDefault(r.Cells.Count)).LastOrDefault(x => x != null && !x.Continue);
                        if (top != null) top.RowSpan++;
                    }
                    c.Span = tcp?.GridSpan?.Val?.Value ?? 1;
                    if (tcp?.TableCellWidth?.Type?.Value == W.TableWidthUnitValues.Dxa && float.TryParse(tcp.TableCellWidth.Width?.Value, out var dxa)) c.Width = dxa / 20f;
                    foreach (var p in wc.Elements<W.Paragraph>()) c.Paras.Add(ReadPara(p, outl, c));
                    if (c.Paras.Count == 0) c.Paras.Add(new WPara { Cell = c });
                    r.Cells.Add(c);
                }
                t.Rows.Add(r);
            }
            return t;
        }

        /// <summary>
        /// Only text, tabs, breaks and fields are kept. Character and paragraph formatting other
        /// than style and outline level is discarded, unlike Word, which keeps run formatting.
        /// </summary>
        static WPara ReadPara(W.Paragraph wp, Dictionary<string, int> outl, WCell cell)
        {
            var p = new WPara { Cell = cell };
            p.StyleId = wp.ParagraphProperties?.ParagraphStyleId?.Val?.Value;
            var pid = wp.GetAttributes().FirstOrDefault(a => a.LocalName == "paraId").Value;
            if (pid != null && int.TryParse(pid, System.Globalization.NumberStyles.HexNumber, null, out var id)) p.ParaId = id;
            var ol = wp.ParagraphProperties?.OutlineLevel?.Val;
            p.Outline = ol != null ? ol.Value + 1 : p.StyleId != null && outl.TryGetValue(p.StyleId, out var o) ? o : 10;
            if (p.Outline > 10) p.Outline = 10;
            p.Format.OutlineLevel = p.Outline;
            Field fld = null; var code = new StringBuilder(); bool inResult = false;
            void Add(string s) { if (fld != null && inResult) fld.ResultText += s; else if (fld == null && s.Length > 0) p.Pieces.Add(new WPiece { Text = s }); }
            foreach (var el in wp.Descendants())
            {
                if (el is W.SimpleField sf) { p.Pieces.Add(new WPiece { Field = new Field(sf.Instruction?.Value ?? "", sf.InnerText) }); continue; }
                if (el.Ancestors<W.SimpleField>().Any()) continue;
                if (el is W.FieldChar fc)
                {
                    var k = fc.FieldCharType?.Value;
                    if (k == W.FieldCharValues.Begin) { fld = new Field("", ""); code.Clear(); inResult = false; }
                    else if (k == W.FieldCharValues.Separate && fld != null) { fld.CodeText = code.ToString(); inResult = true; }
                    else if (k == W.FieldCharValues.End && fld != null) { if (!inResult) fld.CodeText = code.ToString(); p.Pieces.Add(new WPiece { Field = fld }); fld = null; }
                }
                else if (el is W.FieldCode fcode) { if (fld != null) code.Append(fcode.Text); }
                else if (el is W.Text tx) Add(tx.Text);
                else if (el is W.TabChar) Add("\t");
                else if (el is W.Break) Add("\v");
            }
            return p;
        }

        public void Save(string path)
        {
            // Missing folders are created here, while a save in Word fails when the folder does
            // not exist.
            var dir = Path.GetDirectoryName(Path.GetFullPath(path)); if (!Directory.Exists(dir)) Directory.CreateDirectory(dir);
            // The file is always written as .docx, whatever the extension. Only styles, document
            // variables and the body are written, so WParaFormat values other than outline level,
            // borders, cell vertical alignment, row heights, table padding and comments are lost,
            // unlike a save in Word.
            using (var wd = WordprocessingDocument.Create(path, WordprocessingDocumentType.Document))
            {
                var main = wd.AddMainDocumentPart();
                var body = new W.Body();
                var marks = Marks.ToList(); int id = 0;
                foreach (var b in Blocks)
                {
                    if (b is WPara p) body.Append(WritePara(p, marks, ref id));
                    else body.Append(WriteTable((WTable)b, marks, ref id));
                }
                main.Document = new W.Document(body);
                if (StylesXml != null) main.AddNewPart<StyleDefinitionsPart>().Styles = new W.Styles(StylesXml);
                if (Vars.Count > 0)
                {
                    var sp = main.AddNewPart<DocumentSettingsPart>();
                    sp.Settings = new W.Settings(new W.DocumentVariables(Vars.Select(kv => new W.DocumentVariable { Name = kv.Key, Val = kv.Value })));
                }
                main.Document.Save();
            }
        }

        W.Table WriteTable(WTable t, List<KeyValuePair<string, int[]>> marks, ref int id)
        {
            var pr = new W.TableProperties();
            if (t.StyleName != null) pr.Append(new W.TableStyle { Val = t.StyleName });
            pr.Append(new W.TableWidth { Type = W.TableWidthUnitValues.Auto, Width = "0" });
            if (!string.IsNullOrEmpty(t.Title)) pr.Append(new W.TableCaption { Val = t.Title });
            if (!string.IsNullOrEmpty(t.Descr)) pr.Append(new W.TableDescription { Val = t.Descr });
            var wt = new W.Table(pr);
            int cols = t.Columns;
            // Every grid column gets the fixed width 2000 twentieths of a point, whatever the cell
            // widths, where Word writes the real column widths.
            wt.Append(new W.TableGrid(Enumerable.Range(0, cols).Select(_ => new W.GridColumn { Width = "2000" })));
            foreach (var r in t.Rows)
            {
                var wr = new W.TableRow();
                if (r.Heading) wr.Append(new W.TableRowProperties(new W.TableHeader()));
                foreach (var c in r.Cells)
                {
                    var wc = new W.TableCell();
                    var tcp = new W.TableCellProperties();
                    if (c.Width > 0) tcp.Append(new W.TableCellWidth { Type = W.TableWidthUnitValues.Dxa, Width = ((int)(c.Width * 20)).ToString() });
                    if (c.Span > 1) tcp.Append(new W.GridSpan { Val = c.Span });
                    if (c.Continue) tcp.Append(new W.VerticalMerge()); else if (c.RowSpan > 1) tcp.Append(new W.VerticalMerge { Val = W.MergedCellValues.Restart });
                    if (tcp.HasChildren) wc.Append(tcp);
                    foreach (var p in c.Paras) wc.Append(WritePara(p, marks, ref id));
                    wr.Append(wc);
                }
                wt.Append(wr);
            }
            return wt;
        }

        W.Paragraph WritePara(WPara p, List<KeyValuePair<string, int[]>> marks, ref int id)
        {
            var wp = new W.Paragraph();
            var ppr = new W.ParagraphProperties();
            if (p.StyleId != null) ppr.Append(new W.ParagraphStyleId { Val = p.StyleId });
            if (p.Format.OutlineLevel < 10 && p.Format.OutlineLevel != p.Outline || p.Outline < 10 && p.StyleId == null) ppr.Append(new W.OutlineLevel { Val = Math.Min(p.Format.OutlineLevel, p.Outline) - 1 });
            if (ppr.HasChildren) wp.Append(ppr);
            // Each bookmark is written collapsed at the start of the paragraph holding its first
            // position, so its extent is lost. A bookmark whose first position falls in no
            // paragraph is not written at all, while Word keeps the full range of every bookmark.
            foreach (var m in marks.Where(m => m.Value[0] >= p.Start && m.Value[0] <= p.End && (p.Cell == null || true)).ToList())
            { wp.Append(new W.BookmarkStart { Name = m.Key, Id = (++id).ToString() }, new W.BookmarkEnd { Id = id.ToString() }); marks.Remove(m); }
            foreach (var pc in p.Pieces)
            {
                if (pc.Field == null) { if (pc.Text.Length > 0) wp.Append(new W.Run(new W.Text(pc.Text) { Space = SpaceProcessingModeValues.Preserve })); }
                else wp.Append(new W.Run(new W.FieldChar { FieldCharType = W.FieldCharValues.Begin }),
                    new W.Run(new W.FieldCode(pc.Field.CodeText) { Space = SpaceProcessingModeValues.Preserve }),
                    new W.Run(new W.FieldChar { FieldCharType = W.FieldCharValues.Separate }),
                    new W.Run(new W.Text(pc.Field.ResultText) { Space = SpaceProcessingModeValues.Preserve }),
                    new W.Run(new W.FieldChar { FieldCharType = W.FieldCharValues.End }));
            }
            return wp;
        }
    }
}

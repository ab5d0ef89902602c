// Stand-in for Microsoft Word's interop API (Microsoft.Office.Interop.Word): the smaller objects the add-in
// touches (key bindings, task panes, templates, comments, editors, lists, shapes). They keep what is set.
using System;
using System.Collections.Generic;
using System.Linq;
using Microsoft.Office.Core;

namespace Microsoft.Office.Interop.Word
{
    public enum WdTaskPanes { wdTaskPaneFormatting = 0, wdTaskPaneStyleInspector = 21, wdTaskPaneDocumentInspector = 22 }
    public enum WdShowFilter { wdShowFilterStylesAvailable = 0, wdShowFilterStylesInUse = 1, wdShowFilterStylesAll = 2, wdShowFilterFormattingInUse = 3, wdShowFilterFormattingAvailable = 4, wdShowFilterFormattingRecommended = 5 }
    public enum WdOrganizerObject { wdOrganizerObjectStyles = 0, wdOrganizerObjectAutoText = 1, wdOrganizerObjectCommandBars = 2, wdOrganizerObjectProjectItems = 3 }
    public enum WdKeyCategory { wdKeyCategoryNil = -1, wdKeyCategoryDisable = 0, wdKeyCategoryCommand = 1, wdKeyCategoryMacro = 2 }

    public class KeyBinding
    {
        readonly KeyBindings owner;
        internal KeyBinding(KeyBindings o, int code, WdKeyCategory cat, string cmd) { owner = o; KeyCode = code; KeyCategory = cat; Command = cmd; }
        public int KeyCode { get; }
        public WdKeyCategory KeyCategory { get; }
        public string Command { get; }
        public string CommandParameter { get; internal set; } = "";
        /// <summary>
        /// Only drops the binding from the list; Word's Clear also gives a built-in command back
        /// its default key.
        /// </summary>
        public void Clear() => owner.list.Remove(this);
        public void Disable() => owner.list.Remove(this);
    }

    public class KeyBindings : WordList<KeyBinding>
    {
        internal readonly List<KeyBinding> list;
        public KeyBindings() : this(new List<KeyBinding>()) { }
        KeyBindings(List<KeyBinding> l) : base(() => l) { list = l; }
        public object Context { get; set; }
        /// <summary>
        /// KeyCode2 is ignored here, so a two-key sequence is matched by its first key alone.
        /// </summary>
        public KeyBinding Key(int KeyCode, object KeyCode2 = null) => list.FirstOrDefault(k => k.KeyCode == KeyCode);
        public KeyBinding Add(WdKeyCategory KeyCategory, string Command, int KeyCode, object KeyCode2 = null, object CommandParameter = null)
        {
            list.RemoveAll(k => k.KeyCode == KeyCode);
            var k = new KeyBinding(this, KeyCode, KeyCategory, Command) { CommandParameter = Convert.ToString(CommandParameter ?? "") }; list.Add(k); return k;
        }
        public void ClearAll() => list.Clear();
    }

    public class TaskPane { public bool Visible { get; set; } }

    public class TaskPanes
    {
        readonly Dictionary<WdTaskPanes, TaskPane> panes = new Dictionary<WdTaskPanes, TaskPane>();
        public TaskPane this[WdTaskPanes Index] => panes.TryGetValue(Index, out var p) ? p : panes[Index] = new TaskPane();
        public int Count => panes.Count;
    }

    public class Template
    {
        public string Name { get; set; } = "Normal.dotm";
        /// <summary>
        /// Same as Name in this stub; in Word FullName also includes the template's path.
        /// </summary>
        public string FullName => Name;
        public bool Saved { get; set; } = true;
        public WordList<object> BuildingBlockEntries { get; } = new WordList<object>(() => new List<object>());
    }

    public class AddIn
    {
        public string Name { get; set; } = "";
        public bool Installed { get; set; }
        /// <summary>
        /// Only clears Installed; in Word, Delete also removes the add-in from the AddIns
        /// collection.
        /// </summary>
        public void Delete() => Installed = false;
    }

    public class Pane
    {
        internal Pane(View v) { View = v; }
        public View View { get; }
    }

    public class Editors
    {
        public int Count { get; private set; }
        /// <summary>
        /// Returns the argument itself, where Word returns an Editor object.
        /// </summary>
        public object Add(object EditorID) { Count++; return EditorID; }
    }

    /// <summary>List numbering is not kept by the plain model: a paragraph has no list string.</summary>
    public class ListFormat
    {
        public string ListString => "";
        /// <summary>List numbers are not kept, so there is nothing to turn into text.</summary>
        public void ConvertNumbersToText(object NumberType = null) { }
    }

    public class Revisions
    {
        /// <summary>
        /// Nothing is tracked: Count is always 0 and AcceptAll does nothing, while Word counts and
        /// accepts tracked changes.
        /// </summary>
        public int Count => 0;
        public void AcceptAll() { }
    }

    public class TabStops
    {
        readonly List<float> stops = new List<float>();
        public int Count => stops.Count;
        public void ClearAll() => stops.Clear();
        /// <summary>
        /// Alignment and Leader are ignored and the position is returned, where Word returns a
        /// TabStop.
        /// </summary>
        public object Add(float Position, object Alignment = null, object Leader = null) { stops.Add(Position); return Position; }
    }

    public class Comment
    {
        readonly Document doc; internal int S, E; internal string Body;
        internal Comment(Document d, int s, int e, string text) { doc = d; S = s; E = e; Body = text ?? ""; }
        public Range Scope => new Range(doc, S, E);
        /// <summary>
        /// An empty range at the start of the document, where Word gives the range of the comment's
        /// own text.
        /// </summary>
        public Range Range => new Range(doc, 0, 0) { };
        public string Text => Body;
        public string Author { get; set; } = "";
        public void Delete() => doc.M.Comments.Remove(this);
    }

    public class Comments : WordList<Comment>
    {
        readonly Document doc;
        internal Comments(Document d, Range within) : base(() => d.M.Comments.Where(c => c.S < Math.Max(within.End, within.Start + 1) && c.E >= within.Start).ToList()) { doc = d; }
        public Comment Add(Range Range, object Text = null) { var c = new Comment(doc, Range.Start, Range.End, Convert.ToString(Text ?? "")); doc.M.Comments.Add(c); doc.Saved = false; return c; }
    }

    /// <summary>A shape is kept as its formats; nothing is drawn.</summary>
    public class Shape
    {
        public FillFormat Fill { get; } = new FillFormat();
        public LineFormat Line { get; } = new LineFormat();
    }
}

namespace Microsoft.Office.Core
{
    public class ColorFormat { public int RGB { get; set; } }
    public class FillFormat
    {
        public MsoTriState Visible { get; set; } = MsoTriState.msoTrue;
        public ColorFormat ForeColor { get; } = new ColorFormat();
        public float Transparency { get; set; }
        public void Solid() => Visible = MsoTriState.msoTrue;
    }
    public class LineFormat
    {
        public MsoTriState Visible { get; set; } = MsoTriState.msoTrue;
        public float Weight { get; set; } = 0.75f;
        public MsoLineDashStyle DashStyle { get; set; } = MsoLineDashStyle.msoLineSolid;
        public ColorFormat ForeColor { get; } = new ColorFormat();
        public float Transparency { get; set; }
    }
}

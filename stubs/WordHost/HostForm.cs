// Host example standing in for Word's window with the add-in loaded: the add-in's ribbon (tabs, groups, one widget per
// control raising that control's event), its task panes on the right, and a plain view of the active document
// (paragraph text; table rows as tab-separated cell text). Word's events are passed on to the add-in's ADXWordAppEvents.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using AddinExpress.MSO;
using AddinExpress.WD;
using Word = Microsoft.Office.Interop.Word;

namespace WordHost
{
    /// <summary>
    /// Shows a Word application with an add-in loaded as a WinForms window. The add-in's ribbon
    /// tabs become tab pages, with one WinForms control for each ribbon control. Its task panes
    /// stack in a panel on the right, and the active document appears as read-only plain text.
    /// Word's DocumentChange, DocumentBeforeSave and WindowSelectionChange events are passed to
    /// every ADXWordAppEvents in the module, and a false answer to BeforeSave from any handler
    /// cancels the save. User actions go through Act, which reports an exception in the status line
    /// and a message box, then redraws the ribbon state and the document from the add-in's current
    /// values.
    /// </summary>
    internal class HostForm : Form
    {
        private readonly Word.Application word;
        private readonly ADXAddinModule module;
        private readonly TabControl ribbon = new TabControl { Dock = DockStyle.Top, Height = 165 };
        private readonly Panel panes = new Panel { Dock = DockStyle.Right, Width = 0 };
        private readonly ComboBox docs = new ComboBox { Dock = DockStyle.Fill, DropDownStyle = ComboBoxStyle.DropDownList };
        /// <summary>
        /// Unlike Word, the document cannot be edited here: the text is read-only and loses its
        /// formatting, and a mouse click only selects the matching paragraph or table cell in Word.
        /// </summary>
        private readonly TextBox view = new TextBox { Dock = DockStyle.Fill, Multiline = true, ReadOnly = true, WordWrap = false, ScrollBars = ScrollBars.Both, BackColor = SystemColors.Window };
        private readonly Label status = new Label { Dock = DockStyle.Bottom, Height = 20 };
        private readonly Dictionary<ADXRibbonCustomControl, Control> widgets = new Dictionary<ADXRibbonCustomControl, Control>();
        private readonly List<(ADXRibbonTab Tab, TabPage Page)> tabs = new List<(ADXRibbonTab, TabPage)>();
        private readonly List<Func<int, Word.Range>> lines = new List<Func<int, Word.Range>>();
        private bool refreshQueued, inSelection, listing;

        public HostForm(Word.Application word, ADXAddinModule module)
        {
            this.word = word;
            this.module = module;
            Text = "WordHost";
            Size = new Size(1200, 800);
            KeyPreview = true;
            var save = new Button { Text = "Save", Dock = DockStyle.Right, Width = 70 };
            save.Click += (s, e) => Act(() => word.ActiveDocument.Save());
            var bar = new Panel { Dock = DockStyle.Top, Height = 26 };
            bar.Controls.AddRange(new Control[] { docs, save });
            var middle = new Panel { Dock = DockStyle.Fill };
            middle.Controls.AddRange(new Control[] { view, bar });
            Controls.AddRange(new Control[] { middle, ribbon, status });
            docs.SelectedIndexChanged += (s, e) => { if (!listing) Act(() => Activate(word.Documents.ToList()[docs.SelectedIndex])); };
            view.MouseUp += (s, e) => SelectInWord();
            view.ContextMenuStrip = new ContextMenuStrip();
            view.ContextMenu = null;
            view.ContextMenuStrip.Opening += (s, e) =>
            {
                // Word's context menus: the add-in's ADXRibbonContextMenu items.
                view.ContextMenuStrip.Items.Clear();
                view.ContextMenuStrip.Items.AddRange(module.FindComponents<ADXRibbonContextMenu>().SelectMany(m => Items(m.Controls)).ToArray());
                e.Cancel = view.ContextMenuStrip.Items.Count == 0;
            };
            panes.Resize += (s, e) => LayoutPanes();
        }

        public static void ShowError(IWin32Window owner, Exception ex)
        {
            while (ex is TargetInvocationException && ex.InnerException != null) ex = ex.InnerException;
            Console.Error.WriteLine(ex);
            MessageBox.Show(owner, ex.GetType().Name + ": " + ex.Message, "WordHost", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        private void Run(Action action)
        {
            try { action(); }
            catch (Exception ex) { status.Text = ex.Message; ShowError(this, ex); }
        }

        /// <summary>Runs a user's action, then shows what it changed.</summary>
        private void Act(Action action)
        {
            Run(action);
            RefreshAll();
        }

        private void Each(Action<ADXWordAppEvents> raise)
        {
            foreach (var events in module.FindComponents<ADXWordAppEvents>()) Run(() => raise(events));
        }

        protected override void OnShown(EventArgs e)
        {
            base.OnShown(e);
            word.DocumentChange += d => Each(a => a.RaiseDocumentChange());
            word.DocumentBeforeSave += (Word.Document d, ref bool ui, ref bool cancel) =>
            {
                var go = true;
                Each(a => go &= a.RaiseDocumentBeforeSave(d));
                cancel |= !go;
            };
            word.WindowSelectionChange += sel =>
            {
                if (inSelection) return;
                inSelection = true;
                try { Each(a => a.RaiseWindowSelectionChange(sel)); }
                finally { inSelection = false; }
            };
            Run(() => module.Start(word));
            BuildRibbon();
            BuildPanes();
            if (word.Documents.Count > 0) Activate(word.ActiveDocument);
            RefreshAll();
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            Run(module.Shutdown);
            base.OnFormClosing(e);
        }

        private void Activate(Word.Document doc)
        {
            doc.Activate();
            Each(a => a.RaiseWindowActivate(doc, doc.ActiveWindow));
            Each(a => a.RaiseDocumentChange());
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (!e.Control && !e.Alt) return;
            var keys = Norm((e.Control ? "Ctrl+" : "") + (e.Shift ? "Shift+" : "") + (e.Alt ? "Alt+" : "") + e.KeyCode);
            Run(() => e.Handled = module.RaiseKeyDown(e.KeyValue, e.Shift, e.Control, e.Alt));
            foreach (var k in module.FindComponents<ADXKeyboardShortcut>().Where(k => Norm(k.ShortcutText) == keys))
            {
                Act(k.PerformAction);
                e.Handled = true;
            }
        }

        private static string Norm(string keys) => (keys ?? "").Replace(" ", "").ToLowerInvariant().Replace("control", "ctrl");

        private static string Caption(ADXRibbonCustomControl c) => string.IsNullOrEmpty(c.Caption) ? c.Id ?? c.GetType().Name : c.Caption;

        private void Track(ADXRibbonCustomControl c, Control widget)
        {
            widgets[c] = widget;
            c.PropertyChanging += (s, e) =>
            {
                if (refreshQueued || !IsHandleCreated) return;
                refreshQueued = true;
                BeginInvoke((Action)RefreshAll);
            };
        }

        private void BuildRibbon()
        {
            foreach (var tab in module.GetRibbonTabs())
            {
                var strip = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
                foreach (var group in tab.Controls)
                {
                    var box = new GroupBox { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Height = 125 };
                    // Three controls a column, as a ribbon group shows them (a top-down flow does not widen under Mono).
                    var flow = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Location = new Point(4, 16) };
                    var all = new Panel();
                    foreach (var c in group.Controls) AddWidget(all, c);
                    var widgets = all.Controls.Cast<Control>().ToArray();
                    // Ribbon controls are drawn as plain WinForms buttons, check boxes and labels,
                    // three to a column, without Word's icons or its large and small control
                    // sizes.
                    for (int i = 0; i < widgets.Length; i += 3)
                    {
                        var column = new FlowLayoutPanel { FlowDirection = FlowDirection.TopDown, WrapContents = false, AutoSize = true };
                        column.Controls.AddRange(widgets.Skip(i).Take(3).ToArray());
                        flow.Controls.Add(column);
                    }
                    box.Controls.Add(flow);
                    strip.Controls.Add(box);
                    Track(group, box);
                }
                var page = new TabPage();
                page.Controls.Add(strip);
                tabs.Add((tab, page));
                Track(tab, page);
            }
        }

        private void AddWidget(Control parent, ADXRibbonCustomControl c)
        {
            Control w;
            switch (c)
            {
                case ADXRibbonButtonGroup _:
                    foreach (var x in c.Controls) AddWidget(parent, x);
                    return;
                case ADXRibbonSeparator _:
                    return;
                case ADXRibbonClickControl k when k.ToggleButton:
                    var check = new CheckBox { AutoCheck = false, AutoSize = true, Appearance = k is ADXRibbonCheckBox ? Appearance.Normal : Appearance.Button };
                    check.Click += (s, e) => Act(k.PerformClick);
                    w = check;
                    break;
                case ADXRibbonClickControl k:
                    var button = new Button { AutoSize = true };
                    if (k.Controls.Count == 0) button.Click += (s, e) => Act(k.PerformClick);
                    else // split button: the arrow at its right end drops its items down
                        button.MouseUp += (s, e) => { if (e.X < button.Width - 20) Act(k.PerformClick); else Drop(button, k.Controls); };
                    w = button;
                    break;
                case ADXRibbonMenu _:
                case ADXRibbonCustomDropDown _:
                    var drop = new Button { AutoSize = true };
                    drop.Click += (s, e) => Drop(drop, c is ADXRibbonCustomDropDown d ? d.Items : c.Controls, c as ADXRibbonCustomDropDown);
                    w = drop;
                    break;
                default:
                    w = new Label { AutoSize = true };
                    break;
            }
            parent.Controls.Add(w);
            Track(c, w);
        }

        private void Drop(Control at, ADXRibbonControlCollection list, ADXRibbonCustomDropDown gallery = null)
        {
            var menu = new ContextMenuStrip();
            menu.Items.AddRange(gallery == null ? Items(list) : list.Select((item, i) => (ToolStripItem)new ToolStripMenuItem(Caption(item), null, (s, e) => Act(() => gallery.PerformClick(i)))).ToArray());
            menu.Show(at, new Point(0, at.Height));
        }

        /// <summary>Menu entries for the controls of a menu, split button or context menu, with their current state.</summary>
        private ToolStripItem[] Items(ADXRibbonControlCollection list) => list.Where(c => c.Visible).Select(c =>
        {
            if (c is ADXRibbonMenuSeparator || c is ADXRibbonSeparator) return new ToolStripSeparator();
            var item = new ToolStripMenuItem(Caption(c)) { Enabled = c.Enabled };
            if (c is ADXRibbonClickControl k)
            {
                item.Checked = k.Pressed;
                if (k.Controls.Count == 0) item.Click += (s, e) => Act(k.PerformClick);
                else item.DropDownItems.AddRange(Items(k.Controls));
            }
            else if (c is ADXRibbonCustomDropDown d)
                for (var i = 0; i < d.Items.Count; i++)
                {
                    var index = i;
                    item.DropDownItems.Add(Caption(d.Items[i]), null, (s, e) => Act(() => d.PerformClick(index)));
                }
            else item.DropDownItems.AddRange(Items(c.Controls));
            return (ToolStripItem)item;
        }).ToArray();

        /// <summary>
        /// Creates each task pane as a Word window does and shows it; the pane's BeforeTaskPaneShow may keep it hidden.
        /// The pane area joins the window after that, so a pane that stays hidden is never made on screen.
        /// </summary>
        private void BuildPanes()
        {
            var items = module.FindComponents<ADXWordTaskPanesManager>().SelectMany(m => m.Items)
                .Concat(module.FindComponents<ADXWordTaskPanesCollectionItem>()).Distinct();
            foreach (var item in items)
                Run(() =>
                {
                    var pane = item.CurrentTaskPaneInstance;
                    if (pane == null) return;
                    pane.TopLevel = false;
                    pane.Dock = DockStyle.Top;
                    pane.VisibleChanged += (s, e) => BeginInvoke((Action)LayoutPanes);
                    panes.Controls.Add(pane);
                    if (word.Documents.Count > 0) pane.Visible = true;
                });
            Controls.Add(panes);
            LayoutPanes();
        }

        private void LayoutPanes()
        {
            var shown = panes.Controls.OfType<Form>().Where(f => f.Visible).ToList();
            // Unlike Word's task panes, which the user can resize, the pane column is fixed at 340
            // pixels wide and takes no width when no pane is visible. Its height is split evenly
            // among the visible panes, each at least 120 pixels tall.
            panes.Width = shown.Count == 0 ? 0 : 340;
            foreach (var f in shown) f.Height = Math.Max(120, panes.ClientSize.Height / shown.Count);
        }

        private void RefreshAll()
        {
            refreshQueued = false;
            foreach (var (tab, page) in tabs)
            {
                page.Text = Caption(tab);
                if (tab.Visible && !ribbon.TabPages.Contains(page)) ribbon.TabPages.Insert(Math.Min(tabs.FindIndex(t => t.Page == page), ribbon.TabPages.Count), page);
                if (!tab.Visible) ribbon.TabPages.Remove(page);
            }
            foreach (var pair in widgets.Where(p => !(p.Value is TabPage)))
            {
                var c = pair.Key;
                var w = pair.Value;
                var text = Caption(c) + (c is ADXRibbonMenu || c is ADXRibbonCustomDropDown || (c is ADXRibbonClickControl && c.Controls.Count > 0) ? "  ▾" : "");
                if (w.Text != text) w.Text = text;
                w.Enabled = c.Enabled;
                w.Visible = c.Visible;
                if (w is CheckBox check) check.Checked = ((ADXRibbonClickControl)c).Pressed;
            }
            ShowDocument();
            status.Text = word.StatusBar;
        }

        /// <summary>The active document as lines: a paragraph's text, or a table row's cell texts between tabs.</summary>
        private void ShowDocument()
        {
            var all = word.Documents.ToList();
            listing = true;
            docs.Items.Clear();
            docs.Items.AddRange(all.Select(d => (object)d.FullName).ToArray());
            var doc = all.Count == 0 ? null : word.ActiveDocument;
            docs.SelectedIndex = all.IndexOf(doc);
            listing = false;
            Text = doc == null ? "WordHost" : "WordHost - " + doc.Name;
            lines.Clear();
            var text = new List<string>();
            if (doc != null)
            {
                var tables = doc.Tables.ToList();
                var listed = new HashSet<Word.Table>();
                foreach (Word.Paragraph p in doc.Paragraphs)
                {
                    var r = p.Range;
                    var table = tables.FirstOrDefault(t => r.Start >= t.Range.Start && r.Start < t.Range.End);
                    if (table == null)
                    {
                        text.Add(Clean(r.Text));
                        lines.Add(col => r);
                    }
                    else if (listed.Add(table))
                        foreach (Word.Row row in table.Rows)
                        {
                            var cells = row.Cells.ToList();
                            text.Add(string.Join("\t", cells.Select(c => Clean(c.Range.Text))));
                            lines.Add(col => cells[Math.Min(col, cells.Count - 1)].Range);
                        }
                }
            }
            var shown = string.Join("\r\n", text);
            if (view.Text != shown) view.Text = shown;
        }

        private static string Clean(string s) => new string((s ?? "").TrimEnd('\r', '\a').Select(ch => char.IsControl(ch) ? ' ' : ch).ToArray());

        /// <summary>A click in the document view selects that paragraph or table cell in Word.</summary>
        private void SelectInWord()
        {
            var before = view.Text.Substring(0, Math.Min(view.SelectionStart, view.Text.Length));
            var line = before.Count(ch => ch == '\n');
            if (line >= lines.Count) return;
            var col = before.Substring(before.LastIndexOf('\n') + 1).Count(ch => ch == '\t');
            Act(() => lines[line](col).Select());
        }
    }
}

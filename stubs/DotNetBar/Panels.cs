// Stand-in for DevComponents DotNetBar containers: TabControl/TabItem/TabControlPanel on WinForms TabControl/TabPage,
// ExpandablePanel and NavigationPane on Panel, ExpandableSplitter on Splitter, SuperTab* and Layout on the same.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>A tab: names the page (AttachedControl) it shows and gives it its title.</summary>
    public class TabItem : Component
    {
        Control _attached; string _text = "";
        public TabItem() { }
        public TabItem(IContainer container) { container?.Add(this); }
        public string Name { get; set; } = "";
        public string Text { get => _text; set { _text = value; if (_attached != null) _attached.Text = value; } }
        public Control AttachedControl
        {
            get => _attached;
            set { _attached = value; if (value is TabControlPanel p) p.TabItem = this; if (value != null) value.Text = _text; }
        }
        public override string ToString() => Text;
    }

    /// <summary>The page of a tab: a TabPage.</summary>
    public class TabControlPanel : TabPage
    {
        TabItem _item;
        public ItemStyle Style { get; } = new ItemStyle();
        public Color DisabledBackColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public TabItem TabItem { get => _item; set { _item = value; if (value != null && value.AttachedControl != this) value.AttachedControl = this; } }
    }

    public class TabStripTabChangedEventArgs : EventArgs
    {
        public TabStripTabChangedEventArgs(TabItem newTab) { NewTab = newTab; }
        public TabItem NewTab { get; }
    }

    /// <summary>The tabs of a TabControl; adding one adds its page.</summary>
    public class TabsCollection : IEnumerable
    {
        readonly TabControl _owner;
        internal TabsCollection(TabControl owner) { _owner = owner; }
        IEnumerable<TabItem> All() { foreach (TabPage p in _owner.TabPages) if (p is TabControlPanel c && c.TabItem != null) yield return c.TabItem; }
        public int Count => new List<TabItem>(All()).Count;
        public TabItem this[int index] => new List<TabItem>(All())[index];
        public void Add(TabItem item)
        {
            if (item.AttachedControl is TabPage p && !_owner.TabPages.Contains(p)) _owner.TabPages.Add(p);
        }
        public IEnumerator GetEnumerator() => All().GetEnumerator();
    }

    public class TabControl : System.Windows.Forms.TabControl, ISupportInitialize
    {
        public void BeginInit() => SuspendLayout();
        public void EndInit() => ResumeLayout();
        public TabControl() { Tabs = new TabsCollection(this); }
        public TabsCollection Tabs { get; }
        /// <summary>
        /// CanReorderTabs is only stored, and tabs cannot be dragged to a new place in this stub,
        /// unlike DotNetBar's TabControl.
        /// </summary>
        public bool CanReorderTabs { get; set; }
        public Font SelectedTabFont { get; set; }
        public eTabStripStyle Style { get; set; }
        public eTabStripAlignment TabAlignment
        {
            get => (eTabStripAlignment)Enum.Parse(typeof(eTabStripAlignment), Alignment.ToString());
            set => Alignment = (System.Windows.Forms.TabAlignment)Enum.Parse(typeof(System.Windows.Forms.TabAlignment), value.ToString());
        }
        public eTabLayoutType TabLayoutType { get; set; }
        public int SelectedTabIndex { get => SelectedIndex; set { if (value < TabCount) SelectedIndex = value; } }
        public new TabItem SelectedTab
        {
            get => (base.SelectedTab as TabControlPanel)?.TabItem;
            set { if (value?.AttachedControl is TabPage p) base.SelectedTab = p; }
        }
        /// <summary>Raised when the user (or code) selects another tab.</summary>
        public event EventHandler<TabStripTabChangedEventArgs> SelectedTabChanged;
        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            SelectedTabChanged?.Invoke(this, new TabStripTabChangedEventArgs(SelectedTab));
        }
    }

    /// <summary>A plain panel with a title text and style settings.</summary>
    public class PanelEx : Panel
    {
        public ItemStyle Style { get; } = new ItemStyle();
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public Color DisabledBackColor { get; set; }
        public Color CanvasColor { get; set; }
        [Browsable(true)] public override string Text { get => base.Text; set { base.Text = value; Invalidate(); } }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!string.IsNullOrEmpty(Text)) TextRenderer.DrawText(e.Graphics, Text, Font, new Rectangle(4, 0, Width - 4, Math.Min(Height, Font.Height + 8)), ForeColor, TextFormatFlags.VerticalCenter);
        }
    }

    /// <summary>A panel with a title bar; a click on the title collapses or expands it.</summary>
    public class ExpandablePanel : Panel
    {
        const int TitleHeight = 26;
        bool _expanded = true; int _fullHeight; string _title = "";
        public ExpandablePanel() { Padding = new Padding(0, TitleHeight, 0, 0); }
        public ItemStyle Style { get; } = new ItemStyle();
        public ItemStyle TitleStyle { get; } = new ItemStyle();
        public Color CanvasColor { get; set; }
        public Color DisabledBackColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        /// <summary>
        /// CollapseDirection is only stored, and collapsing always shrinks Height to the 26-pixel
        /// title, unlike DotNetBar's ExpandablePanel, which can also collapse sideways.
        /// </summary>
        public eCollapseDirection CollapseDirection { get; set; }
        public bool HideControlsWhenCollapsed { get; set; }
        public string TitleText { get => _title; set { _title = value; Invalidate(); } }
        public bool Expanded
        {
            get => _expanded;
            set
            {
                if (_expanded == value) return;
                _expanded = value;
                if (!value) { _fullHeight = Height; Height = TitleHeight; } else if (_fullHeight > 0) Height = _fullHeight;
            }
        }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var r = new Rectangle(0, 0, Width, TitleHeight);
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, r);
            TextRenderer.DrawText(e.Graphics, (_expanded ? "▾ " : "▸ ") + _title, Font, r, ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Y < TitleHeight) Expanded = !Expanded;
        }
    }

    /// <summary>A page of a NavigationPane, shown when its ParentItem button is clicked.</summary>
    public class NavigationPanePanel : PanelEx
    {
        public BaseItem ParentItem { get; set; }
    }

    public class PanelChangingEventArgs : CancelEventArgs
    {
        public PanelChangingEventArgs(NavigationPanePanel oldPanel, NavigationPanePanel newPanel) { OldPanel = oldPanel; NewPanel = newPanel; }
        public NavigationPanePanel OldPanel { get; }
        public NavigationPanePanel NewPanel { get; }
    }

    /// <summary>Pages with a button bar at the bottom: a click on a button shows its page.</summary>
    public class NavigationPane : Panel
    {
        readonly ToolStrip _bar = new ToolStrip { Dock = DockStyle.Bottom, GripStyle = ToolStripGripStyle.Hidden, LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow };
        NavigationPanePanel _selected;
        public NavigationPane()
        {
            Items = new SubItemsCollection(_bar.Items);
            TitlePanel = new PanelEx { Dock = DockStyle.Top, Height = 24 };
            Controls.Add(_bar);
            Controls.Add(TitlePanel);
            _bar.ItemClicked += (s, e) =>
            {
                foreach (Control c in Controls)
                    if (c is NavigationPanePanel p && p.ParentItem == e.ClickedItem && p != SelectedPanel)
                    {
                        var args = new PanelChangingEventArgs(SelectedPanel, p);
                        PanelChanging?.Invoke(this, args);
                        if (!args.Cancel) SelectedPanel = p;
                    }
            };
        }
        public SubItemsCollection Items { get; }
        public PanelEx TitlePanel { get; }
        /// <summary>Raised before a click on a button shows another page.</summary>
        public event EventHandler<PanelChangingEventArgs> PanelChanging;
        public bool ConfigureAddRemoveVisible { get; set; }
        public bool ConfigureItemVisible { get; set; }
        public bool ConfigureNavOptionsVisible { get; set; }
        public bool ConfigureShowHideVisible { get; set; }
        public int ItemPaddingBottom { get; set; }
        public int ItemPaddingTop { get; set; }
        public int NavigationBarHeight { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public NavigationPanePanel SelectedPanel
        {
            get => _selected ?? FirstPanel();
            set
            {
                _selected = value;
                foreach (Control c in Controls) if (c is NavigationPanePanel p) p.Visible = p == value;
                foreach (ToolStripItem i in _bar.Items) if (i is BaseItem b) b.Checked = value != null && value.ParentItem == b;
                if (value != null) TitlePanel.Text = value.ParentItem?.Text ?? "";
            }
        }
        NavigationPanePanel FirstPanel() { foreach (Control c in Controls) if (c is NavigationPanePanel p && p.Visible) return p; return null; }
        protected override void OnControlAdded(ControlEventArgs e)
        {
            base.OnControlAdded(e);
            if (e.Control is NavigationPanePanel p) { p.BringToFront(); if (_selected == null) _selected = p; else p.Visible = false; }
        }
    }

    /// <summary>A splitter; the colour settings are held.</summary>
    public class ExpandableSplitter : Splitter
    {
        /// <summary>
        /// The colour and scheme settings are only stored, and the stub behaves as a plain
        /// Splitter, so a click on it collapses nothing, unlike DotNetBar's ExpandableSplitter.
        /// </summary>
        public eSplitterStyle Style { get; set; }
        public Color BackColor2 { get; set; }
        public Color ExpandFillColor { get; set; }
        public Color ExpandLineColor { get; set; }
        public Color GripDarkColor { get; set; }
        public Color GripLightColor { get; set; }
        public Color HotBackColor { get; set; }
        public Color HotBackColor2 { get; set; }
        public Color HotExpandFillColor { get; set; }
        public Color HotExpandLineColor { get; set; }
        public Color HotGripDarkColor { get; set; }
        public Color HotGripLightColor { get; set; }
        public eColorSchemePart BackColorSchemePart { get; set; }
        public eColorSchemePart BackColor2SchemePart { get; set; }
        public eColorSchemePart ExpandFillColorSchemePart { get; set; }
        public eColorSchemePart ExpandLineColorSchemePart { get; set; }
        public eColorSchemePart GripDarkColorSchemePart { get; set; }
        public eColorSchemePart GripLightColorSchemePart { get; set; }
        public eColorSchemePart HotBackColorSchemePart { get; set; }
        public eColorSchemePart HotBackColor2SchemePart { get; set; }
        public eColorSchemePart HotExpandFillColorSchemePart { get; set; }
        public eColorSchemePart HotExpandLineColorSchemePart { get; set; }
        public eColorSchemePart HotGripDarkColorSchemePart { get; set; }
        public eColorSchemePart HotGripLightColorSchemePart { get; set; }
    }

    public class SuperTabItem : TabItem { }
    public class SuperTabControlPanel : TabControlPanel { }
    public class SuperTabControl : TabControl { }
}

namespace DevComponents.DotNetBar.Layout
{
    /// <summary>A layout container: a Panel.</summary>
    public class LayoutControl : Panel { }

    /// <summary>A cell of a LayoutControl holding one control.</summary>
    public class LayoutControlItem : Component { }
}

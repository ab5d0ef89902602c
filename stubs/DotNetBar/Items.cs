// Stand-in for DevComponents DotNetBar bars and their items (Bar, ButtonItem, LabelItem, StepItem, MetroTileItem,
// ItemPanel, MetroStatusBar, ProgressSteps, docking sites and DotNetBarManager) on WinForms ToolStrip and its items.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    /// <summary>Base of every bar item: a ToolStripButton.</summary>
    public class BaseItem : ToolStripButton
    {
        /// <summary>
        /// BeginGroup is only stored and draws no separator before the item, unlike DotNetBar,
        /// where true starts a new group with a separator line.
        /// </summary>
        public bool BeginGroup { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public string Tooltip { get => ToolTipText; set => ToolTipText = value; }
        /// <summary>
        /// The symbol settings of every bar item are only stored, and this stub draws no symbol,
        /// unlike DotNetBar, which renders it on the item.
        /// </summary>
        public string Symbol { get; set; } = "";
        public eSymbolSet SymbolSet { get; set; }
        public Color SymbolColor { get; set; }
        public float SymbolSize { get; set; }
    }

    /// <summary>The items of a bar, handed to the underlying ToolStrip.</summary>
    public class SubItemsCollection : IEnumerable
    {
        readonly ToolStripItemCollection _items;
        public SubItemsCollection(ToolStripItemCollection items) { _items = items; }
        public int Count => _items.Count;
        public BaseItem this[int index] => _items[index] as BaseItem;
        public void Add(BaseItem item) => _items.Add(item);
        public void AddRange(BaseItem[] items) { foreach (var i in items) _items.Add(i); }
        public void Clear() => _items.Clear();
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class ButtonItem : BaseItem
    {
        public ButtonItem() { }
        public ButtonItem(string name) { Name = name; }
        public ButtonItem(string name, string text) { Name = name; Text = text; }
        public eButtonStyle ButtonStyle { get; set; }
        public eButtonColor ColorTable { get; set; }
        public Size ImageFixedSize { get; set; }
        /// <summary>Buttons of one option group act as radio buttons: a click checks this one and clears the others.</summary>
        public string OptionGroup { get; set; } = "";

        protected override void OnClick(EventArgs e)
        {
            if (!string.IsNullOrEmpty(OptionGroup) && Owner != null)
            {
                foreach (ToolStripItem i in Owner.Items)
                    if (i is ButtonItem b && b != this && b.OptionGroup == OptionGroup) b.Checked = false;
                Checked = true;
            }
            base.OnClick(e);
        }
    }

    /// <summary>Text on a bar; not clickable.</summary>
    public class LabelItem : BaseItem
    {
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public int PaddingLeft { get => Padding.Left; set => Padding = new Padding(value, Padding.Top, Padding.Right, Padding.Bottom); }
        public override bool CanSelect => false;
    }

    public class CheckBoxItem : BaseItem
    {
        public CheckBoxItem() { CheckOnClick = true; }
    }

    /// <summary>A step of ProgressSteps; Value between Minimum and Maximum shows its progress.</summary>
    public class StepItem : BaseItem
    {
        public int Minimum { get; set; }
        public int Maximum { get; set; } = 100;
        public int Value { get; set; }
        public Size MinimumSize { get; set; }
        public Color[] BackColors { get; set; }
        public new StepPadding Padding { get; } = new StepPadding();
        public class StepPadding { public int Left { get; set; } public int Right { get; set; } public int Top { get; set; } public int Bottom { get; set; } }
        protected override void OnPaint(PaintEventArgs e)
        {
            int span = Math.Max(1, Maximum - Minimum);
            int w = Bounds.Width * Math.Max(0, Math.Min(span, Value - Minimum)) / span;
            if (w > 0) e.Graphics.FillRectangle(SystemBrushes.GradientInactiveCaption, 0, 0, w, Bounds.Height);
            base.OnPaint(e);
        }
    }

    public class CircularProgressItem : BaseItem { }

    /// <summary>A dockable window's item; Control is the panel it shows.</summary>
    public class DockContainerItem : BaseItem
    {
        public DockContainerItem() { }
        public DockContainerItem(string name, string text) { Name = name; Text = text; }
        public Control Control { get; set; }
        public bool Expanded { get; set; }
        /// <summary>The item whose panel is in front of its bar.</summary>
        public new bool Selected { get => Checked; set { Checked = value; if (value) Control?.BringToFront(); } }
    }

    /// <summary>A bar of items: a ToolStrip.</summary>
    public class Bar : ToolStrip, ISupportInitialize
    {
        public void BeginInit() => SuspendLayout();
        public void EndInit() => ResumeLayout();
        public Bar() { Items = new SubItemsCollection(base.Items); GripStyle = ToolStripGripStyle.Hidden; }
        public new SubItemsCollection Items { get; }
        public bool AntiAlias { get; set; }
        public bool AutoHide { get; set; }
        public eDockSide DockSide { get; set; }
        public bool IsMaximized { get; set; }
        public bool Stretch { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public void RecalcLayout() => PerformLayout();
    }

    /// <summary>Base of the item-hosting controls (ItemPanel, MetroStatusBar, ProgressSteps): a ToolStrip.</summary>
    public class ItemControl : ToolStrip
    {
        public ItemControl() { Items = new SubItemsCollection(base.Items); GripStyle = ToolStripGripStyle.Hidden; }
        public new SubItemsCollection Items { get; }
        public ElementStyle BackgroundStyle { get; } = new ElementStyle();
        public bool ContainerControlProcessDialogKey { get; set; }
        public bool DragDropSupport { get; set; }
        public string LicenseKey { get; set; }
    }

    public class ItemPanel : ItemControl
    {
        public ItemPanel() { LayoutStyle = ToolStripLayoutStyle.Flow; }
        public int ItemSpacing { get; set; }
        public bool MultiLine { get; set; }
        public bool ReserveLeftSpace { get; set; }
        public bool ResizeItemsToFit { get; set; }
    }

    public class ProgressSteps : ItemControl { }

    public class RibbonBar : ItemControl { }

    /// <summary>A docking area along a form edge: a Panel.</summary>
    public class DockSite : Panel
    {
        public DocumentDockContainer DocumentDockContainer { get; set; }
    }

    public class DocumentDockContainer { }

    /// <summary>The panel shown by a DockContainerItem.</summary>
    public class PanelDockContainer : Panel
    {
        public ItemStyle Style { get; } = new ItemStyle();
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public Color DisabledBackColor { get; set; }
    }

    /// <summary>Holds the dock sites of a form; docking is done by the sites' Dock.</summary>
    public class DotNetBarManager : Component
    {
        public DotNetBarManager() { }
        public DotNetBarManager(IContainer container) { container?.Add(this); }
        public List<eShortcut> AutoDispatchShortcuts { get; } = new List<eShortcut>();
        public DockSite BottomDockSite { get; set; }
        public DockSite LeftDockSite { get; set; }
        public DockSite RightDockSite { get; set; }
        public DockSite TopDockSite { get; set; }
        public DockSite ToolbarBottomDockSite { get; set; }
        public DockSite ToolbarLeftDockSite { get; set; }
        public DockSite ToolbarRightDockSite { get; set; }
        public DockSite ToolbarTopDockSite { get; set; }
        public bool EnableFullSizeDock { get; set; }
        public string LicenseKey { get; set; }
        public Form ParentForm { get; set; }
        public eDotNetBarStyle Style { get; set; }
    }
}

namespace DevComponents.DotNetBar.Metro
{
    public enum eMetroTileColor { Default, Green }

    /// <summary>A tile: a clickable item with a title.</summary>
    public class MetroTileItem : BaseItem
    {
        public MetroTileItem() { AutoSize = false; Size = new Size(150, 80); }
        public eMetroTileColor TileColor { get; set; }
        public ElementStyle TileStyle { get; } = new ElementStyle();
        public string TitleText { get => Text; set => Text = value; }
        public ContentAlignment TitleTextAlignment { get => TextAlign; set => TextAlign = value; }
        public Font TitleTextFont { get => Font; set => Font = value; }
    }

    public class MetroStatusBar : ItemControl
    {
        public MetroStatusBar() { Dock = DockStyle.Bottom; }
    }
}

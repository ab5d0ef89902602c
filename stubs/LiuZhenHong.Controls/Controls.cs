// Stand-in for LiuZhenHong.Controls: the dock-bar menu items, tool bar, dock panels and caption panels
// that 006 declares, each on the WinForms control of the same role.
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace LiuZhenHong.Controls.WinForm.DockBar
{
    /// <summary>A separator line in a menu.</summary>
    public class SeparatorItem : ToolStripSeparator { }

    /// <summary>A menu entry with sub-entries; the sub-entries shown are its DropDownItems.</summary>
    public class MenuItem : ToolStripMenuItem
    {
        public List<ToolStripItem> MenuItems { get; } = new List<ToolStripItem>();
    }
}

namespace LiuZhenHong.Controls.WFNew
{
    public enum ExpandButtonStyle { 箭头 }

    public class ToolBarN : ToolStrip { }
    public class BaseButtonItem : ToolStripButton { }
    public class ComboBoxItem : ToolStripComboBox { }
    public class ExpandablePanel : Panel { }
    public class ExpandablePanelContainer : Panel { }

    /// <summary>A panel under a caption bar; a click on the caption collapses or expands it.</summary>
    public class ExpandableCaptionPanel : Panel
    {
        const int CaptionHeight = 24;
        bool _expanded = true; int _fullHeight;
        public ExpandableCaptionPanel() { base.Padding = new Padding(0, CaptionHeight, 0, 0); }
        public ExpandButtonStyle eExpandButtonStyle { get; set; }
        public Image Image { get; set; }
        public bool ShowCloseButton { get; set; }
        public bool ShowTreeNodeButton { get; set; }
        /// <summary>Padding below the caption bar.</summary>
        public new Padding Padding { get => new Padding(base.Padding.Left, base.Padding.Top - CaptionHeight, base.Padding.Right, base.Padding.Bottom); set => base.Padding = new Padding(value.Left, value.Top + CaptionHeight, value.Right, value.Bottom); }
        public override string Text { get => base.Text; set { base.Text = value; Invalidate(); } }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            var r = new Rectangle(0, 0, Width, CaptionHeight);
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, r);
            if (Image != null) e.Graphics.DrawImage(Image, 4, (CaptionHeight - 16) / 2, 16, 16);
            TextRenderer.DrawText(e.Graphics, (_expanded ? "▾ " : "▸ ") + Text, Font, new Rectangle(Image != null ? 22 : 2, 0, Width, CaptionHeight), ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.Left);
        }
        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (e.Y >= CaptionHeight) return;
            _expanded = !_expanded;
            if (!_expanded) { _fullHeight = Height; Height = CaptionHeight; } else Height = _fullHeight;
            Invalidate();
        }
    }
}

namespace LiuZhenHong.Controls.WFNew.DockPanel
{
    public class DockPanel : Panel { }
    public class BasePanel : Panel { }
}

/*
 * Lays out and paints a row of items, gives each one a hover or pressed state from the mouse, and
 * raises ItemClick when the left button is released over the item it went down on. LayoutItems
 * computes every item's bounds, rounded path, image area and caption area, and OnPaint only reads
 * them. Any change to size, ItemWidth or the item list must therefore relayout before painting.
 * Items with RightToLeftLayout stack from the right edge, the others from the left. pressedItem is
 * shared by the mouse handlers and suppresses hover on other items while set.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 工具栏：一行 ToolbarItem(按钮或单选按钮)，按 Skin 绘制，单击时引发 ItemClick。
	/// </summary>
	[DefaultEvent("ItemClick"), DefaultProperty("Items")]
	public class Toolbar : Control
	{
		private ToolbarItemCollection items;
		private ToolbarSkin skin;
		/// <summary>
		/// Fallback width for items whose own Width is 0 or less.
		/// </summary>
		private int itemWidth = 80;
		/// <summary>
		/// Stays empty while the pointer is outside; MouseRectangle exposes it.
		/// </summary>
		private Point mouseLocation = Point.Empty;
		/// <summary>
		/// Set only through SetFontChanged; OnPaint reads it to decide on bold text.
		/// </summary>
		private bool hotFont;
		/// <summary>
		/// The item that took the left-button press; it is held until the button is released or the
		/// pointer leaves.
		/// </summary>
		private ToolbarItem pressedItem;

		public Toolbar()
		{
			SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.AllPaintingInWmPaint
				| ControlStyles.OptimizedDoubleBuffer | ControlStyles.SupportsTransparentBackColor, true);
			// Reading Skin creates it, so the control starts with the skin's normal text colour.
			base.ForeColor = Skin.SkinNormal.ForeColor;
		}

		protected override Size DefaultSize
		{
			get { return new Size(300, 30); }
		}

		[Category("Norneto"), Description("工具栏的项。"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		public ToolbarItemCollection Items
		{
			get { return items ?? (items = new ToolbarItemCollection(this)); }
		}

		[Category("Norneto"), Description("工具栏的皮肤。"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content), TypeConverter(typeof(ExpandableObjectConverter))]
		public ToolbarSkin Skin
		{
			get { return skin ?? (skin = new ToolbarSkin(this)); }
		}

		[Category("Norneto"), DefaultValue(80), Description("Width 为 0 的项所用的宽度。")]
		public int ItemWidth
		{
			get { return itemWidth; }
			set
			{
				if (itemWidth != value)
				{
					// Negative values are stored as 0, but the comparison uses the raw value, so
					// setting -5 when the width is already 0 still relayouts.
					itemWidth = Math.Max(0, value);
					SetUpdateRegion("ItemWidth", true);
				}
			}
		}

		[Browsable(false)]
		public bool IsDesignMode
		{
			// True when a designer host service is found or the license manager reports design
			// time.
			get { return GetService(typeof(IDesignerHost)) != null || LicenseManager.UsageMode == LicenseUsageMode.Designtime; }
		}

		/// <summary>
		/// Last mouse position in the control; empty when the mouse is outside.
		/// </summary>
		internal Point MouseRectangle
		{
			get { return mouseLocation; }
		}

		public event EventHandler<ToolbarItemClickEventArgs> ItemClick;

		protected virtual void OnItemClick(ToolbarItemClickEventArgs e)
		{
			if (ItemClick != null) ItemClick(this, e);
		}

		/// <summary>
		/// The item list changed: every item belongs to this toolbar, then relayout and repaint.
		/// </summary>
		internal void AddVerify(string reason, bool relayout)
		{
			// Owner is reassigned on every item each time, so new items are covered without
			// tracking which ones were added.
			foreach (ToolbarItem item in Items) item.Owner = this;
			SetUpdateRegion(reason, relayout);
		}

		internal void SetUpdateRegion(string reason, bool relayout)
		{
			Invalidate(reason, Rectangle.Empty, relayout);
		}

		/// <summary>
		/// While an item is hovered or pressed its text is drawn bold.
		/// </summary>
		internal void SetFontChanged(bool hot)
		{
			hotFont = hot;
		}

		internal void Invalidate(string reason, Rectangle rect, bool relayout)
		{
			// A relayout or an empty rect repaints the whole control; otherwise only rect is
			// invalidated.
			if (relayout) LayoutItems();
			if (rect.IsEmpty || relayout) Invalidate();
			else Invalidate(rect);
		}

		private void LayoutItems()
		{
			// One-pixel margins on every side leave room for the control border drawn last in
			// OnPaint.
			int left = 1, right = ClientSize.Width - 1;
			foreach (ToolbarItem item in Items)
			{
				int w = item.Width > 0 ? item.Width : ItemWidth;
				// With client width 300 and ItemWidth 80, a Width-0 item gets x 1 and moves left
				// to 81. A right-to-left item of Width 50 then gets x 249 and moves right to 249.
				Rectangle r = item.RightToLeftLayout ? new Rectangle(right - w, 1, w, ClientSize.Height - 2) : new Rectangle(left, 1, w, ClientSize.Height - 2);
				if (item.RightToLeftLayout) right -= w; else left += w;
				item.Bounds = r;
				// Each layout builds a new path, so the previous one is disposed first.
				if (item.gpRibbon != null) item.gpRibbon.Dispose();
				item.gpRibbon = Renderer.CreateCornerPath(r, 3f, BorderCornerMode.All);
				// Images are square, at most 16 pixels and at most the item height minus 4. A
				// 30-pixel control gives items of height 28, so the image is 16 at x plus 4 and y
				// 1 + (28 - 16) / 2 = 7.
				int imageSize = item.Image == null ? 0 : Math.Min(r.Height - 4, 16);
				item.regionBmp = imageSize == 0 ? Rectangle.Empty : new Rectangle(r.Left + 4, r.Top + (r.Height - imageSize) / 2, imageSize, imageSize);
				// The caption starts at the image's right edge, or at the item's left when there
				// is no image, and runs to the item's right.
				item.regionCaption = Rectangle.FromLTRB(imageSize == 0 ? r.Left : item.regionBmp.Right, r.Top, r.Right, r.Bottom);
			}
		}

		private ToolbarItem ItemAt(Point p)
		{
			// Returns the first enabled item that contains p, or null, so disabled items cannot be
			// pressed.
			foreach (ToolbarItem item in Items)
				if (item.Enabled && item.Bounds.Contains(p)) return item;
			return null;
		}

		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// Positions depend on ClientSize, so every resize relayouts.
			LayoutItems();
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			ToolbarSkinNormal normal = Skin.SkinNormal;
			// The whole client area is cleared first; an enabled item in Normal state then draws
			// nothing behind its image and text.
			Renderer.FillRectangle(g, ClientRectangle, normal.BackColor);
			foreach (ToolbarItem item in Items)
			{
				// Items never laid out, or outside the clip rectangle, are skipped.
				if (item.Bounds.IsEmpty || !e.ClipRectangle.IntersectsWith(item.Bounds)) continue;
				// A Selected item is drawn as pressed whatever the mouse does.
				ShowStates state = item.Selected ? ShowStates.Pressed : item.StateToDraw;
				Color fore = normal.ForeColor;
				if (!item.Enabled)
				{
					Renderer.FillPath(g, item.gpRibbon, Skin.SkinDisabled.BackColor);
					fore = Skin.SkinDisabled.ForeColor;
				}
				else if (state == ShowStates.Hover || state == ShowStates.Pressed)
				{
					bool pressed = state == ShowStates.Pressed;
					// Ribbon style hands the item to the Renderer ribbon helpers; any other style
					// fills the path with the hover or pressed back colour.
					if (Skin.PaintStyle == ButtonPaintStyle.Ribbon)
					{
						if (pressed) Renderer.DrawRibbonPressed(g, item.Bounds, item.gpRibbon, Skin.RibbonPressed);
						else Renderer.DrawRibbonHot(g, item.Bounds, item.gpRibbon, Skin.RibbonHover);
					}
					else
					{
						Renderer.FillPath(g, item.gpRibbon, pressed ? Skin.SkinPressed.BackColor : Skin.SkinHover.BackColor);
					}
					Renderer.DrawBorder(g, item.gpRibbon, normal.ItemBorderColor, 1);
					fore = pressed ? Skin.SkinPressed.ForeColor : Skin.SkinHover.ForeColor;
				}
				if (item.Image != null) g.DrawImage(item.Image, item.regionBmp);
				if (!string.IsNullOrEmpty(item.Text))
				{
					// Bold needs both hotFont and a non-Normal StateToDraw; Selected alone does
					// not make text bold.
					bool bold = hotFont && item.StateToDraw != ShowStates.Normal;
					// The bold font is created per item and disposed by the using block; null
					// skips the allocation and falls back to Font.
					using (Font font = bold ? new Font(Font, FontStyle.Bold) : null)
					{
						Renderer.DrawText(g, item.Text, font ?? Font, item.regionCaption, fore, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis);
					}
				}
			}
			// The border is drawn after the items so it stays on top of them.
			Renderer.DrawControlBorder(g, new RectangleF(0, 0, Width - 1, Height - 1), normal.BorderColor, 1);
		}

		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			mouseLocation = e.Location;
			foreach (ToolbarItem item in Items)
			{
				// The pressed item keeps its Pressed state while the mouse moves.
				if (item == pressedItem) continue;
				// While any item is pressed, every other item shows Normal, so no hover appears
				// elsewhere during a drag.
				item.StateToDraw = item.Enabled && item.Bounds.Contains(e.Location) && pressedItem == null ? ShowStates.Hover : ShowStates.Normal;
			}
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			if (e.Button != MouseButtons.Left) return;
			// ItemAt may return null, and then no item is marked pressed.
			pressedItem = ItemAt(e.Location);
			if (pressedItem != null) pressedItem.StateToDraw = ShowStates.Pressed;
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			ToolbarItem item = pressedItem;
			// pressedItem is cleared before ItemClick is raised, so handlers see no pending press.
			pressedItem = null;
			if (item == null) return;
			item.StateToDraw = item.Bounds.Contains(e.Location) ? ShowStates.Hover : ShowStates.Normal;
			// A click counts only when the release falls inside the item that took the press;
			// releasing elsewhere cancels it.
			if (item.Bounds.Contains(e.Location))
			{
				item.Selected = true;
				OnItemClick(new ToolbarItemClickEventArgs(item));
			}
		}

		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			// Leaving resets the position, drops any press and returns all items to Normal.
			mouseLocation = Point.Empty;
			pressedItem = null;
			foreach (ToolbarItem item in Items) item.StateToDraw = ShowStates.Normal;
		}

		protected override void Dispose(bool disposing)
		{
			// Item paths are disposed before the collection itself, and only when disposing from
			// code.
			if (disposing && items != null)
			{
				foreach (ToolbarItem item in items)
					if (item.gpRibbon != null) item.gpRibbon.Dispose();
				items.Dispose();
			}
			base.Dispose(disposing);
		}
	}
}

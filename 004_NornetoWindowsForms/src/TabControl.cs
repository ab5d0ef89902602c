/*
 * A tab container that keeps its pages in a TabPageCollection and paints itself. It lays the tab
 * headers out in one row inside an edge margin and shows only the selected page, docked below the
 * header. Layout and input stay inert until the first paint: paintCount is 0 until PaintControl
 * runs, and until then RefreshControl, CalculateLayout, the reordering in ShowSelectedTab and the
 * mouse and key handlers return early. Property setters call RefreshControl, which recomputes
 * every TabBounds and invalidates. Mouse handlers track hover and pressed state for tabs and for
 * the drop-down and close buttons; releasing the mouse selects a tab, opens the page menu or
 * closes the selected page. Closing goes through the cancellable TabPageClosing event and then
 * TabPageClosed, and between BeginInit and EndInit refreshes are dropped until EndInit selects the
 * flagged page.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using frblUhOClY78B8N077;
using euxAKTlfReyQfMkOtD;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// The designer treats TabPages as the default property and Selected as the default event.
	/// </summary>
	[DefaultProperty("TabPages"), DefaultEvent("Selected"), Designer(typeof(TabControlDesigner))]
	public class TabControl : ContainerControl, ISupportInitialize, IPaintControl
	{
		#region 设计器专用属性

		[DefaultValue(typeof(Color), "White"), Description("获取或设置控件的背景色。"), Category("Norneto")]
		[Browsable(false)]
		public override Color BackColor
		{
			get { return base.BackColor; }
			set
			{
				// Changes only when the value differs, and mirrors the new colour into
				// SkinNormal.BackColor; DrawTabItem fills the selected tab with BackColor so that
				// it merges with the page area.
				if (base.BackColor != value)
				{
					base.BackColor = value;
					SkinNormal.BackColor = value;
				}
			}
		}

		[DefaultValue(typeof(Color), "Black"), Description("获取或设置控件的前景色。"), Category("Norneto")]
		[Browsable(false)]
		public override Color ForeColor
		{
			get { return base.ForeColor; }
			set
			{
				if (base.ForeColor != value)
				{
					base.ForeColor = value;
					// SkinNormal.ForeColorItem is the text colour of tabs that are neither
					// selected, hovered nor pressed, so it follows the control's ForeColor.
					SkinNormal.ForeColorItem = value;
				}
			}
		}

		protected override Size DefaultSize
		{
			get
			{
				// A new control is 450 by 300 pixels unless the designer or the caller resizes it.
				return new Size(450, 300);
			}
		}

		/// <summary>
		/// Rebuilt by LoadDropMenu each time the drop-down button is clicked. It lists every page,
		/// then a separator, then three command items.
		/// </summary>
		ContextMenuStrip dropDownMenu;

		/// <summary>
		/// Filled once by LoadRightClickMenu on the first right-click over a tab and reused after
		/// that.
		/// </summary>
		ContextMenuStrip rightClickMenu;
		#endregion

		#region 公共属性

		/// <summary>
		/// Margin between the client edge and the header strip and page area; CalculateLayout,
		/// UpdateDockPadding and the border drawing in PaintControl all read it.
		/// </summary>
		int paddingEdgesSize;

		[DefaultValue(10), Description("获取或设置控件的边缘(内边框)宽度。"), Category("Norneto")]
		public int PaddingEdgesSize
		{
			get
			{
				return paddingEdgesSize;
			}
			set
			{
				if (paddingEdgesSize != value)
				{
					paddingEdgesSize = value;
					// The dock padding is updated before the refresh so the page area moves
					// together with the recalculated header.
					UpdateDockPadding();
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(6886), true);
				}
			}
		}
        /// <summary>
        /// Hidden from the property grid. The default 11, 41, 11, 11 equals what UpdateDockPadding
        /// computes for the defaults: 10 + 1 on the sides and bottom, and 30 + 10 + 1 on top.
        /// </summary>
        [Browsable(false)]
		[DefaultValue(typeof(Padding),"11, 41, 11, 11")]
		public new Padding Padding
		{
			get
			{
				return base.Padding;
			}
			set
			{
				base.Padding = value;
			}
		}

		/// <summary>
		/// Height of the header row. It also sets the top dock padding, and the header buttons are
		/// drawn at most ItemHeight - 1 pixels tall.
		/// </summary>
		int itemHeight;

		[Description("获取或设置选项卡的高度。"), DefaultValue(30), Category("Norneto")]
		public int ItemHeight
		{
			get
			{
				return itemHeight;
			}
			set
			{
				if (itemHeight != value)
				{
					itemHeight = value;
					UpdateDockPadding();
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(6944), true);
				}
			}
		}

		/// <summary>
		/// Gap that CalculateLayout adds after each tab. It is not counted in totalWidth, and when
		/// ItemCenter is on the even spacing replaces it.
		/// </summary>
		int itemDistance;

		[DefaultValue(10), Description("获取或设置选项卡之间的间隔距离。"), Category("Norneto")]
		public int ItemDistance
		{
			get { return itemDistance; }
			set
			{
				if (itemDistance != value)
				{
					itemDistance = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(6990), true);
				}
			}
		}

		/// <summary>
		/// Upper clamp for a measured tab width. It is applied before the minimum, so the minimum
		/// wins if it is set larger than the maximum.
		/// </summary>
		int itemMaxWidth;

		[DefaultValue(200), Description("获取或设置选项卡的最大宽度。"), Category("Norneto")]
		public int ItemMaxWidth
		{
			get { return itemMaxWidth; }
			set
			{
				if (itemMaxWidth != value)
				{
					itemMaxWidth = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7040), true);
				}
			}
		}

		/// <summary>
		/// Lower clamp for a measured tab width. For example, a title measured at 35 px becomes 35
		/// + 20 = 55 and is raised to 66.
		/// </summary>
		int itemMinWidth;

		[DefaultValue(66), Description("获取或设置选项卡的最小宽度。"), Category("Norneto")]
		public int ItemMinWidth
		{
			get { return itemMinWidth; }
			set
			{
				if (itemMinWidth != value)
				{
					itemMinWidth = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7090), true);
				}
			}
		}

		/// <summary>
		/// When above 0, every tab gets exactly this width and no text is measured; ItemMinWidth
		/// and ItemMaxWidth are then ignored.
		/// </summary>
		int itemFixWidth;

		[DefaultValue(0), Description("获取或设置选项卡的固定宽度。当为0时，则使用自动宽度。"), Category("Norneto")]
		public int ItemFixWidth
		{
			get { return itemFixWidth; }
			set
			{
				if (itemFixWidth != value)
				{
					itemFixWidth = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7140), true);
				}
			}
		}

		/// <summary>
		/// When set, CalculateLayout spreads the tabs across the header with equal gaps instead of
		/// packing them from the left.
		/// </summary>
		bool itemCenter;

		[DefaultValue(false), Description("获取或设置一个值，该值指示选项卡是否居中排列。"), Category("Norneto")]
		public bool ItemCenter
		{
			get { return itemCenter; }
			set
			{
				if (itemCenter != value)
				{
					itemCenter = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7190), true);
				}
			}
		}

		bool showItemBorder;

		[DefaultValue(true), Description("获取或设置一个值，该值指示是否绘制选项卡边框。"), Category("Norneto")]
		public bool ShowItemBorder
		{
			get { return showItemBorder; }
			set
			{
				if (showItemBorder != value)
				{
					showItemBorder = value;
					// Border drawing does not change layout, so only the header rectangle is
					// invalidated and nothing is recalculated.
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7236), GetHeaderBounds(), false);
				}
			}
		}

		bool showBorder;

		[DefaultValue(true), Description("获取或设置一个值，该值指示是否绘制控件边框。"), Category("Norneto")]
		public bool ShowBorder
		{
			get { return showBorder; }
			set
			{
				if (showBorder != value)
				{
					showBorder = value;
					// PaintControl only reads this inside the ShowSplitLine branch, so the page
					// border appears only when the split line is also shown.
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7290), false);
				}
			}
		}

		bool showSplitLine;

		[DefaultValue(true), Description("获取或设置一个值，该值指示是否绘制分割线。"), Category("Norneto")]
		public bool ShowSplitLine
		{
			get
			{
				return showSplitLine;
			}
			set
			{
				if (showSplitLine != value)
				{
					showSplitLine = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7336), false);
				}
			}
		}

		bool showButton;

		[DefaultValue(true), Description("获取或设置一个值，该值指示是否显示按钮。"), Category("Norneto")]
		public bool ShowButton
		{
			get
			{
				return showButton;
			}
			set
			{
				if (showButton != value)
				{
					showButton = value;
					// Needs a recalculation because the two buttons take 2 × 25 px from the width
					// available to tabs.
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7388), true);
				}
			}
		}

		/// <summary>
		/// Top draws a 4 px bar along the top edge of the selected tab; any other value draws a 3
		/// px bar along its bottom edge.
		/// </summary>
		TabSelectedFlagStyle selectedFlagStyle;

		[DefaultValue(TabSelectedFlagStyle.Top), Description("选项卡选定标记的放置位置。"), Category("Norneto")]
		public TabSelectedFlagStyle SelectedFlagStyle
		{
			get
			{
				return selectedFlagStyle;
			}
			set
			{
				if (selectedFlagStyle != value)
				{
					selectedFlagStyle = value;
					RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7434), false);
				}
			}
		}

		/// <summary>
		/// Read by OnMouseUp on a right-button release. When false, no right-click menu appears.
		/// </summary>
		bool allowShowRightClickMenu;

		[DefaultValue(true), Description("获取或设置一个值，该值指示是否允许显示右击菜单。"), Category("Norneto")]
		public bool AllowShowRightClickMenu
		{
			get { return allowShowRightClickMenu; }
			set
			{
				if (allowShowRightClickMenu != value)
				{
					allowShowRightClickMenu = value;
				}
			}
		}

		/// <summary>
		/// When true, SelectTab moves keyboard focus to the new page's DisplayControl, if it has
		/// one.
		/// </summary>
		bool selectedFocus;

		[DefaultValue(true), Description("获取或设置一个值，该值指示选定页面时，页面是否给与光标。"), Category("Norneto")]
		public bool SelectedFocus
		{
			get { return selectedFocus; }
			set
			{
				if (selectedFocus != value)
				{
					selectedFocus = value;
				}
			}
		}

		/// <summary>
		/// Backing field for the selected page. EndInit, RemoveTab, RemoveOtherTab and RemoveAll
		/// also write it directly, without going through SelectTab.
		/// </summary>
		TabPage selectedTab;

		[DefaultValue(null), Description("获取或设置当前选定的选项卡页。"), Category("Norneto"), Browsable(false)]
		public TabPage SelectedTab
		{
			get
			{
				return selectedTab;
			}
			set
			{
				if (selectedTab != value)
				{
					// SelectTab resolves the page to its index, so a page that is not in TabPages
					// is ignored.
					SelectTab(value);
				}
			}
		}

		[DefaultValue(-1), Description("获取或设置当前选定的选项卡页索引。"), Category("Norneto"), Browsable(false)]
		public int SelectedIndex
		{
			get
			{
				// Computed on each read from the page's position in TabPages, so it follows any
				// reordering done by ShowSelectedTab.
				return TabPages.IndexOf(selectedTab);
			}
			set
			{
				if (TabPages.IndexOf(selectedTab) != value)
				{
					// SelectTab(int) ignores an index outside 0 to Count - 1.
					SelectTab(value);
				}
			}
		}

		TabPageCollection tabPages;

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Description("获取该选项卡控件中选项卡页的集合。"), Category("Norneto")]
		public TabPageCollection TabPages
		{
			get
			{
				// Created lazily with this control as owner, so the designer and code see the same
				// collection.
				if (tabPages == null)
				{
					tabPages = new TabPageCollection(this);
				}
				return tabPages;
			}
		}

		TabControlSkinNormal skinNormal;
		/// <summary>
		/// 获取或设置控件的肤色配置(通常状态时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Norneto"), Description("获取或设置控件的肤色配置(通常状态时)。"), TypeConverter(typeof(ExpandableObjectConverter))]
		public TabControlSkinNormal SkinNormal
		{
			get
			{
				// Each skin is created lazily with this control as owner. Assigning a new skin
				// object replaces it without triggering a repaint.
				if (skinNormal == null)
				{
					skinNormal = new TabControlSkinNormal(this);
				}
				return skinNormal;
			}
			set
			{
				if (skinNormal != value)
				{
					skinNormal = value;
				}
			}
		}

		TabControlSkinHover skinHover;
		/// <summary>
		/// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Norneto"), Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。"), TypeConverter(typeof(ExpandableObjectConverter))]
		public TabControlSkinHover SkinHover
		{
			get
			{
				if (skinHover == null)
				{
					skinHover = new TabControlSkinHover(this);
				}
				return skinHover;
			}
			set
			{
				if (skinHover != value)
				{
					skinHover = value;
				}
			}
		}

		TabControlSkinSelected skinSelected;
		/// <summary>
		/// 获取或设置控件的肤色配置(选定时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content), Category("Norneto"), Description("获取或设置控件的肤色配置(选定时)。"), TypeConverter(typeof(ExpandableObjectConverter))]
		public TabControlSkinSelected SkinSeleted
		{
			get
			{
				if (skinSelected == null)
				{
					skinSelected = new TabControlSkinSelected(this);
				}
				return skinSelected;
			}
			set
			{
				if (skinSelected != value)
				{
					skinSelected = value;
				}
			}
		}

		[Category("Norneto"), Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。"), DefaultValue(typeof(Cursor), "Hand")]
		public Cursor CursorHover
		{
			// SetHoverCursor shows this cursor while the pointer is over the drop-down or close
			// button.
			get { return cursorHover; }
			set
			{
				if (cursorHover != value)
				{
					cursorHover = value;
				}
			}
		}

		#endregion

		#region 变量/属性

		[Browsable(false)]
		public bool IsDesignMode
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// True when a designer host service is reachable or when LicenseManager reports
				// design-time use. RemoveTab and SelectTab use this to suppress their events in
				// the designer.
				return GetService(typeof(IDesignerHost)) != null || LicenseManager.UsageMode == LicenseUsageMode.Designtime;
			}
		}

		/// <summary>
		/// Set by ISupportInitialize.BeginInit and cleared by EndInit. While set, refreshes,
		/// layout, input handling and the closing and selection events are suppressed.
		/// </summary>
		internal bool isInitializing;

		/// <summary>
		/// Between BeginInit and EndInit a page's Selected only records the flag; EndInit then
		/// selects the recorded page.
		/// </summary>
		internal bool IsSelectingTab
		{
			get { return isInitializing; }
		}

		/// <summary>
		/// Paint-phase counter: 0 before any paint, then 1 or 2. PaintControl sets it to 1 and
		/// computes the first layout, and the first self-paint raises it to 2; only from then on
		/// does a self-paint call PaintTransparentToTop.
		/// </summary>
		int paintCount;

		/// <summary>
		/// Empty when ShowButton is off or the client area is too narrow; PaintControl and the
		/// mouse handlers then skip both buttons.
		/// </summary>
		Rectangle dropDownButtonBounds;

		Rectangle closeButtonBounds;

		/// <summary>
		/// Header strip: the client rectangle inset by PaddingEdgesSize on the left, top and right,
		/// ItemHeight tall.
		/// </summary>
		Rectangle headerBounds;

		internal Rectangle GetHeaderBounds()
		{
			return headerBounds;
		}

		internal void SetHeaderBounds(Rectangle value)
		{
			headerBounds = value;
		}

		/// <summary>
		/// Part of the header given to tabs, between the left margin and the two buttons. A tab
		/// whose right edge passes its right edge is not shown.
		/// </summary>
		Rectangle itemsBounds;

		/// <summary>
		/// Re-entrancy guard for RefreshControl, set while CalculateLayout and Invalidate run.
		/// </summary>
		bool isRefreshing;

		/// <summary>
		/// Set by BeginUpdate. RefreshControl does nothing while it is set, until EndUpdate clears
		/// it and refreshes once.
		/// </summary>
		internal bool isUpdating;

		bool isMouseLeftDown;

		/// <summary>
		/// Set back to Point.Empty on mouse-up. TabPageFromPoint treats an empty point as "no
		/// point", so a stale press never matches a tab.
		/// </summary>
		Point mouseDownPoint;

		Point mouseMovePoint;

		/// <summary>
		/// Tab under the left-button press. A release selects a tab only when it lands on this same
		/// tab.
		/// </summary>
		TabPage pressedTab;

		TabPage hoverTab;

		bool isDropDownButtonHover;

		bool isCloseButtonHover;

		/// <summary>
		/// The control's cursor, captured the first time SetHoverCursor changes the cursor and
		/// restored when the hover ends.
		/// </summary>
		Cursor originalCursor;

		Cursor cursorHover;

		#endregion

		#region 构造

		[MethodImpl(MethodImplOptions.NoInlining)]
		public TabControl()
		{
			uq827QwVdN051ym1fd.ziE41smzd2V10();
			// These field defaults match the DefaultValue attributes on the properties, so the
			// designer serializes only values that differ.
			paddingEdgesSize = 10;
			itemHeight = 30;
			itemDistance = 10;
			itemMaxWidth = 200;
			itemMinWidth = 66;
			showItemBorder = true;
			showBorder = true;
			showSplitLine = true;
			showButton = true;
			allowShowRightClickMenu = true;
			selectedFocus = true;
			dropDownButtonBounds = Rectangle.Empty;
			closeButtonBounds = Rectangle.Empty;
			itemsBounds = Rectangle.Empty;
			cursorHover = Cursors.Hand;

			// All drawing goes through OnPaint and PaintControl with double buffering.
			// ResizeRedraw makes every resize repaint the whole control.
			SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
			SetStyle(ControlStyles.Opaque, false);
			// Selectable lets the Focus call in OnMouseDown take focus, which OnKeyUp needs to
			// receive Ctrl+Tab.
			SetStyle(ControlStyles.Selectable, true);

			dropDownMenu = new ContextMenuStrip();
			rightClickMenu = new ContextMenuStrip();
			// Both menus share one click handler, which dispatches on each item's Tag.
			dropDownMenu.ItemClicked += OnMenuItemClicked;
			rightClickMenu.ItemClicked += OnMenuItemClicked;
			// These write to the base properties, bypassing the overrides, so no skin object is
			// created or changed during construction.
			base.BackColor = Color.White;
			base.ForeColor = SystemColors.ControlText;
			base.Padding = new Padding(11, 41, 11, 11);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void Dispose(bool disposing)
		{
			// Unsubscribes the menu handlers, disposes the page collection, then disposes and
			// clears the menu items before the menus themselves.
			if (disposing)
			{
				dropDownMenu.ItemClicked -= OnMenuItemClicked;
				rightClickMenu.ItemClicked -= OnMenuItemClicked;
				if (tabPages != null)
				{
					tabPages.Dispose();
				}
				if (dropDownMenu != null && !dropDownMenu.IsDisposed)
				{
					for (int i = 0; i < dropDownMenu.Items.Count; i++)
					{
						dropDownMenu.Items[i].Dispose();
					}
					dropDownMenu.Items.Clear();
				}
				if (rightClickMenu != null && !rightClickMenu.IsDisposed)
				{
					for (int i = 0; i < rightClickMenu.Items.Count; i++)
					{
						rightClickMenu.Items[i].Dispose();
					}
					rightClickMenu.Items.Clear();
				}
			}
			// The menus are disposed whether the call comes from Dispose or from finalization.
			if (dropDownMenu != null && !dropDownMenu.IsDisposed)
			{
				dropDownMenu.Dispose();
			}
			if (rightClickMenu != null && !rightClickMenu.IsDisposed)
			{
				rightClickMenu.Dispose();
			}
			base.Dispose(disposing);
		}

		#endregion

		#region 派发

		void ISupportInitialize.BeginInit()
		{
			// Starts designer initialization. Setting a page's Selected now only records a flag,
			// and refreshes are dropped.
			isInitializing = true;
		}

		void ISupportInitialize.EndInit()
		{
			isInitializing = false;
			// Layout is recomputed first, provided a paint has already happened. The first page
			// whose Selected flag is set is then made current, without going through SelectTab, so
			// no Selected event is raised here.
			RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7494), true);
            bool findSelected = false;
            foreach (TabPage item in TabPages)
			{
				if (item.Selected)
				{
					findSelected = true;
					selectedTab = item;
					item.ShowState = ShowStates.Selected;
					ShowSelectedTab(item);
					break;
				}
			}

			// If no page was flagged, the first page is selected; with no pages SelectTab(0) does
			// nothing.
			if (!findSelected)
			{
				SelectTab(0);
			}
		}

		#endregion

		#region 绘画和事件

		#region 绘画

		/// <summary>
		/// Draws the split line and page border, then each tab and the two buttons that intersect
		/// the clip rectangle, then the disabled overlay. The first call also computes the layout,
		/// and any exception is drawn into the control instead of escaping from OnPaint.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void PaintControl(bool isPaintSelf, PaintEventArgs e)
		{
			var graphics = e.Graphics;
			try
			{
				if (paintCount == 0)
				{
					paintCount++;
					CalculateLayout();
				}
				Rectangle rect;
				if (ShowSplitLine)
				{
					Renderer.DrawControlBorderBottom(graphics, GetHeaderBounds(), SkinNormal.SplitLineColor, 1);
					if (ShowBorder)
					{
						// Page area below the header: it starts at the header bottom, ends
						// PaddingEdgesSize above the client bottom and has the header's width.
						rect = new Rectangle(GetHeaderBounds().Left, GetHeaderBounds().Bottom, GetHeaderBounds().Width, ClientRectangle.Bottom - this.PaddingEdgesSize - GetHeaderBounds().Bottom);
						Renderer.DrawControlBorderLeft(graphics, rect, SkinNormal.SplitLineColor, 1);
						Renderer.DrawControlBorderRight(graphics, rect, SkinNormal.SplitLineColor, 1);
						Renderer.DrawControlBorderBottom(graphics, rect, SkinNormal.SplitLineColor, 1);
					}
				}
				Rectangle clipRectangle = e.ClipRectangle;
				Rectangle itemBounds;
				foreach (TabPage item in TabPages)
				{
					// Layout assigns positions from left to right, so once one tab overflows every
					// later tab does too; the first empty bounds therefore ends the loop.
					if (item.TabBounds.IsEmpty)
					{
						break;
					}
					itemBounds = item.TabBounds;
					// Only tabs touched by the invalidated region are redrawn, which keeps the
					// per-button Invalidate calls from the mouse handlers cheap.
					if (clipRectangle.IntersectsWith(itemBounds))
					{
						DrawTabItem(graphics, item);
					}
				}

				// The two button rectangles are set together in CalculateLayout, so the
				// drop-down's bounds decide both.
				if (!dropDownButtonBounds.IsEmpty)
				{
					itemBounds = dropDownButtonBounds;
					if (clipRectangle.IntersectsWith(itemBounds))
					{
						DrawDropDownButton(graphics, dropDownButtonBounds);
					}

					itemBounds = closeButtonBounds;
					if (clipRectangle.IntersectsWith(itemBounds))
					{
						DrawCloseButton(graphics, closeButtonBounds);
					}
				}
				// The disabled overlay is drawn last so it covers the tabs and buttons.
				DrawDisabled(graphics);
				// The first self-paint only moves paintCount from 1 to 2; later self-paints call
				// PaintTransparentToTop.
				if (isPaintSelf && paintCount >= 1)
				{
					if (paintCount == 1)
					{
						paintCount++;
						/*跳过自动置顶机制*/
					}
					else
					{
						PublicFuntion.PaintTransparentToTop(this);
					}
				}
			}
			catch (Exception ex)
			{
				// Any failure while painting is drawn with Renderer.Exception over the BackColor
				// instead of being thrown.
				Renderer.Exception(graphics, ex, BackColor);
			}
		}


		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaint(PaintEventArgs e)
		{
			PaintControl(true, e);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaintBackground(PaintEventArgs pevent)
		{
			base.OnPaintBackground(pevent);

			// After the standard background, PublicFuntion.PaintTransparentFromBottom paints what
			// lies beneath this control.
			PublicFuntion.PaintTransparentFromBottom(this, pevent);
		}
		#endregion

		#region

		/// <summary>
		/// Convenience overload that asks for a full invalidate of the control.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void RefreshControl(string reason, bool recalculate)
		{
			RefreshControl(reason, System.Drawing.Rectangle.Empty, recalculate);
		}

		/// <summary>
		/// Drops the request while initializing, before the first paint, while already refreshing,
		/// inside BeginUpdate/EndUpdate, or when the client area is empty. Later EndInit,
		/// EndUpdate, OnResize or the first paint bring the layout up to date.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void RefreshControl(string reason, Rectangle invalidRect, bool recalculate)
		{
			if (isInitializing)
			{
				return;
			}
			if (paintCount == 0)
			{
				return;
			}
			if (isRefreshing)
			{
				return;
			}
			if (isUpdating)
			{
				return;
			}
			if (ClientRectangle.IsEmpty)
			{
				return;
			}
			isRefreshing = true;
			if (string.IsNullOrEmpty(reason))
			{
				reason = tXRO532ohCAJ29VbKe.nqm0MxnY43(1554);
			}
			if (recalculate)
			{
				CalculateLayout();
			}
			// A recalculation can move every tab, so it always invalidates the whole control even
			// when a smaller rectangle was passed.
			if (invalidRect == Rectangle.Empty || recalculate)
			{
				this.Invalidate();
			}
			else
			{
				this.Invalidate(invalidRect, false);
			}
			isRefreshing = false;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void BeginUpdate()
		{
			isUpdating = true;
		}

		/// <summary>
		/// Updates are not nested: one EndUpdate clears the flag and performs a full recalculation.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void EndUpdate()
		{

			isUpdating = false;
			RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(2154), true);
		}

		/// <summary>
		/// Example with a 450 px client area, edge 10, ItemHeight 30 and buttons on: the header is
		/// (10,10,430,30) and the tab area is (20,10,370,30), ending at x 390. The drop-down button
		/// sits at (390,10,25,29) and the close button at (415,10,25,29), ending at the header's
		/// right edge, 440.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void CalculateLayout()
		{
			if (isInitializing)
			{
				return;
			}
			if (paintCount == 0)
			{
				return;
			}
			dropDownButtonBounds = Rectangle.Empty;
			closeButtonBounds = Rectangle.Empty;
			SetHeaderBounds(new Rectangle(this.ClientRectangle.Left + PaddingEdgesSize, this.ClientRectangle.Top + PaddingEdgesSize, this.ClientRectangle.Width - 2 * PaddingEdgesSize, ItemHeight));
			int buttonWidth = ShowButton ? 25 : 0;
			// Buttons are one pixel shorter than the header so they do not cover the split line
			// drawn along its bottom.
			int buttonHeight = Math.Min(29, ItemHeight - 1);
			Size size;
			int itemWidth;
			int totalWidth;

			int left;
			Graphics graphics;
			{
				Rectangle clientRectangle = this.ClientRectangle;
				// If the client area is no wider than the two buttons, tabs use the whole header
				// and both button rectangles stay empty.
				if (clientRectangle.Width > 2 * buttonWidth)
				{
					itemsBounds = new Rectangle(GetHeaderBounds().Left + PaddingEdgesSize, GetHeaderBounds().Top, GetHeaderBounds().Width - 2 * buttonWidth - PaddingEdgesSize, GetHeaderBounds().Height);

					if (ShowButton)
					{
						dropDownButtonBounds = new Rectangle(itemsBounds.Right, itemsBounds.Top, buttonWidth, buttonHeight);
						closeButtonBounds = new Rectangle(dropDownButtonBounds.Right, dropDownButtonBounds.Top, buttonWidth, buttonHeight);
					}
				}
				else
				{
					itemsBounds = GetHeaderBounds();
				}
				itemWidth = 0;
				totalWidth = 0;
				left = itemsBounds.Left;
				graphics = CreateGraphics();
				try
				{
					foreach (TabPage item in TabPages)
					{
						if (ItemFixWidth > 0)
						{
							itemWidth = ItemFixWidth;
						}
						else
						{
							size = TextRenderer.MeasureText(item.Title, this.Font);
							// 20 px of horizontal room is added around the measured title before
							// the max/min clamps.
							size.Width += 20;
							if (size.Width > ItemMaxWidth)
							{
								size.Width = ItemMaxWidth;
							}
							if (size.Width < ItemMinWidth)
							{
								size.Width = ItemMinWidth;
							}
							itemWidth = size.Width;
						}
						// Each tab starts where the previous one ended plus ItemDistance.
						// totalWidth adds up widths only, and the centering step below uses it.
						item.TabBounds = new Rectangle(left, itemsBounds.Top, itemWidth, ItemHeight);
						left += itemWidth + ItemDistance;
						totalWidth += itemWidth;
						Rectangle itemBounds = item.TabBounds;
						// A tab that does not fully fit is given empty bounds, so it is neither
						// painted nor hit-tested until ShowSelectedTab moves it forward.
						if (itemBounds.Right > itemsBounds.Right)
						{
							item.TabBounds = Rectangle.Empty;
						}
					}
				}
				finally
				{
					if (graphics != null)
					{
						((IDisposable)graphics).Dispose();
					}
				}
				// Centering spreads the leftover width equally before, between and after the tabs.
				// Example: 380 available, 200 of tabs and 3 tabs gives (380 - 200) / 4 = 45, so
				// the first tab starts 45 px past the header's left edge.
				if (TabPages.Count > 0 && ItemCenter && totalWidth < itemsBounds.Width + PaddingEdgesSize)
				{
					// The division happens in integer arithmetic before the conversion to float,
					// so any remainder is dropped.
					float spacing = (itemsBounds.Width + PaddingEdgesSize - totalWidth) / (TabPages.Count + 1);
					float x = (float)(itemsBounds.Left - PaddingEdgesSize) + spacing;
					foreach (TabPage item2 in TabPages)
					{
						item2.TabBounds = new Rectangle((int)x, item2.TabBounds.Top, item2.TabBounds.Width, item2.TabBounds.Height);
						x += (float)item2.TabBounds.Width + spacing;
					}
				}
			}
		}



		[MethodImpl(MethodImplOptions.NoInlining)]
		private void DrawTabItem(Graphics graphics, TabPage tabPage)
		{
			// The selected tab fills its full bounds so it merges with the page area. Other tabs
			// fill a rectangle 1 px shorter when the split line is shown, keeping that line
			// visible under them.
			Rectangle itemBounds = tabPage.TabBounds;
			Rectangle itemBackgroundBounds = tabPage.TabBounds;
			if (ShowSplitLine)
			{
				itemBackgroundBounds.Height -= 1;
			}
			if (tabPage.Selected)
			{
				graphics.FillRectangle(Renderer.GetBrush(BackColor), itemBounds);
			}
			else if (tabPage.ShowState == ShowStates.Hover)
			{
				graphics.FillRectangle(Renderer.GetBrush(SkinHover.BackColorItem), itemBackgroundBounds);
			}
			else
			{
				graphics.FillRectangle(Renderer.GetBrush(SkinNormal.BackColorItem), itemBackgroundBounds);
			}
			var format = TextFormatFlags.HorizontalCenter;
			format |= TextFormatFlags.NoPrefix;
			format |= TextFormatFlags.VerticalCenter;
			if (tabPage.Selected)
			{
				// A bold copy of the control font is made for each paint of the selected tab and
				// disposed right after.
				using (var font = new Font(Font, FontStyle.Bold))
				{
					Renderer.DrawText(graphics, tabPage.Title, font, itemBounds, SkinSeleted.ForeColorItem, format);
				}
			}
			else if (isMouseLeftDown && itemBounds.Contains(mouseDownPoint))
			{
				graphics.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), itemBounds);
				Renderer.DrawTextMouseLeftDown(graphics, tabPage.Title, Font, itemBounds, SkinHover.ForeColorItem, format);
			}
			else
			{
				Renderer.DrawText(graphics, tabPage.Title, Font, itemBounds, tabPage.ShowState == ShowStates.Hover ? SkinHover.ForeColorItem : SkinNormal.ForeColorItem, format);
			}
			if (ShowItemBorder)
			{
				// The selected tab gets no bottom border, so it opens into the page area.
				if (tabPage.Selected)
				{
					Renderer.DrawControlBorderTop(graphics, itemBounds, SkinNormal.SplitLineColor, 1);
					Renderer.DrawControlBorderLeft(graphics, itemBounds, SkinNormal.SplitLineColor, 1);
					Renderer.DrawControlBorderRight(graphics, itemBounds, SkinNormal.SplitLineColor, 1);
				}
				else
				{
					Renderer.DrawControlBorder(graphics, itemBounds, SkinNormal.SplitLineColor, 1);
				}
			}
			if (tabPage.Selected)
			{
				if (SelectedFlagStyle == TabSelectedFlagStyle.Top)
				{
					graphics.FillRectangle(Renderer.GetBrush(SkinSeleted.ForeColorFlag), new Rectangle(itemBounds.Left, itemBounds.Top, itemBounds.Width, 4));
				}
				else
				{
					graphics.FillRectangle(Renderer.GetBrush(SkinSeleted.ForeColorFlag), new Rectangle(itemBounds.Left, itemBounds.Bottom - 3, itemBounds.Width, 3));
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void DrawDropDownButton(Graphics graphics, Rectangle bounds)
		{
			// The hover fill is drawn first; a press adds a dark overlay and shifts the glyph down
			// 1 px for a pushed look.
			if (isDropDownButtonHover)
			{
				Renderer.FillRectangle(graphics, bounds, SkinHover.BackColorItem);
			}
			if (isMouseLeftDown && bounds.Contains(mouseDownPoint))
			{
				graphics.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), bounds);
				Rectangle rect = bounds;
				rect.Y++;
				Renderer.DrawDropDownButton(graphics, rect, SkinNormal.ForeColorButton);
			}
			else
			{
				Renderer.DrawDropDownButton(graphics, bounds, SkinNormal.ForeColorButton);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void DrawCloseButton(Graphics graphics, Rectangle bounds)
		{
			// Same hover and press drawing as the drop-down button, with the close glyph.
			if (this.isCloseButtonHover)
			{
				Renderer.FillRectangle(graphics, bounds, SkinHover.BackColorItem);
			}
			if (this.isMouseLeftDown && bounds.Contains(this.mouseDownPoint))
			{
				graphics.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), bounds);
				Rectangle rect = bounds;
				rect.Y++;
				Renderer.DrawCloseBox(graphics, rect, SkinNormal.ForeColorButton);
			}
			else
			{
				Renderer.DrawCloseBox(graphics, bounds, SkinNormal.ForeColorButton);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void DrawDisabled(Graphics graphics)
		{
			// When the control is enabled, nothing is drawn over it.
			if (this.Enabled)
			{
				return;
			}
			Renderer.DrawEnabled(graphics, this.ClientRectangle);
		}
		#endregion

		#region 事件

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			// Focus is taken before the early return, so a click during initialization still
			// focuses the control.
			Focus();
			if (isInitializing || paintCount == 0)
			{
				return;
			}
			Point currentPoint = new Point(e.X, e.Y);
			if (e.Button == MouseButtons.Left)
			{
				this.isMouseLeftDown = true;
				this.mouseDownPoint = currentPoint;
				this.pressedTab = this.TabPageFromPoint(currentPoint);
				if (this.pressedTab != null)
				{
					// Only an unselected tab shows the pressed state; a press on the selected tab
					// changes nothing.
					if (!this.pressedTab.Selected)
					{
						this.pressedTab.ShowState = ShowStates.Pressed;
						return;
					}
				}
				else if (!this.dropDownButtonBounds.IsEmpty)
				{
					// A press on either button invalidates just that button so its pressed look is
					// drawn.
					if (this.dropDownButtonBounds.Contains(currentPoint))
					{
						this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7538), this.dropDownButtonBounds, false);
					}
					if (this.closeButtonBounds.Contains(currentPoint))
					{
						this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7538), this.closeButtonBounds, false);
					}
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (isInitializing || paintCount == 0)
			{
				return;
			}
			this.mouseMovePoint = new Point(e.X, e.Y);
			// Hover tracking runs only while no button is held, so dragging a press across the
			// tabs does not change hover states.
			if (e.Button == MouseButtons.None)
			{
				TabPage tabPage = this.TabPageFromPoint(this.mouseMovePoint);
				// The previous hover tab reverts to Normal unless it has since become selected.
				if (this.hoverTab != null && !this.hoverTab.Selected && tabPage != this.hoverTab)
				{
					this.hoverTab.ShowState = ShowStates.Normal;
				}
				this.hoverTab = tabPage;
				if (tabPage != null)
				{
					if (!tabPage.Selected)
					{
						tabPage.ShowState = ShowStates.Hover;
						return;
					}
				}
				else
				{
					if (!this.dropDownButtonBounds.IsEmpty)
					{
						if (this.dropDownButtonBounds.Contains(this.mouseMovePoint))
						{
							// Each button flag is changed, and that button invalidated, only when
							// the pointer crosses its edge, not on every move.
							if (!this.isDropDownButtonHover)
							{
								this.isDropDownButtonHover = true;
								this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7590), this.dropDownButtonBounds, false);
							}
						}
						else if (this.isDropDownButtonHover)
						{
							this.isDropDownButtonHover = false;
							this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7590), this.dropDownButtonBounds, false);
						}
						if (this.closeButtonBounds.Contains(this.mouseMovePoint))
						{
							if (!this.isCloseButtonHover)
							{
								this.isCloseButtonHover = true;
								this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7590), this.closeButtonBounds, false);
							}
						}
						else if (this.isCloseButtonHover)
						{
							this.isCloseButtonHover = false;
							this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7590), this.closeButtonBounds, false);
						}
					}
					// The cursor is updated only when the pointer is not over a tab.
					this.SetHoverCursor(this.isDropDownButtonHover || this.isCloseButtonHover);
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (isInitializing || paintCount == 0)
			{
				return;
			}
			Point currentPoint = new Point(e.X, e.Y);
			if (e.Button == MouseButtons.Left)
			{
				this.isMouseLeftDown = false;
				TabPage tabPage = this.TabPageFromPoint(currentPoint);
				if (tabPage != null)
				{
					// A click selects a tab only when the press and the release land on the same
					// tab.
					if (this.pressedTab == tabPage)
					{
						this.SelectTab(this.pressedTab);
					}
				}
				else if (!this.dropDownButtonBounds.IsEmpty)
				{
					// The drop-down opens only if the pointer is still hovering it and both the
					// press and the release points lie inside it.
					if (this.isDropDownButtonHover && this.dropDownButtonBounds.Contains(currentPoint) && this.dropDownButtonBounds.Contains(this.mouseDownPoint))
					{
						this.LoadDropMenu();
						this.ShowMenu();
						this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7642), this.dropDownButtonBounds, false);
					}
					else if (this.isCloseButtonHover && this.closeButtonBounds.Contains(currentPoint) && this.closeButtonBounds.Contains(this.mouseDownPoint))
					{
						// The close button closes the selected page through RemoveTab, which
						// respects AlwaysOpen and a cancelled TabPageClosing.
						if (this.SelectedTab != null)
						{
							this.RemoveTab(this.SelectedTab);
						}
						this.RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7642), this.closeButtonBounds, false);
					}
				}
			}
			// Press state is cleared on every release, whatever button and wherever the pointer
			// is.
			this.isMouseLeftDown = false;
			this.mouseDownPoint = Point.Empty;
			if (this.pressedTab != null)
			{
				if (!this.pressedTab.Selected)
				{
					this.pressedTab.ShowState = ShowStates.Normal;
				}
				this.pressedTab = null;
			}
			if (this.AllowShowRightClickMenu && e.Button == MouseButtons.Right)
			{
				// The tab is found from the last hover position recorded by OnMouseMove. That tab
				// is selected first, so the menu commands, which act on SelectedTab, apply to it.
				int index = this.TabPageIndexFromPoint(this.mouseMovePoint);
				if (index >= 0)
				{
					this.SelectTab(this.TabPages[index]);
					this.LoadRightClickMenu();
					this.rightClickMenu.Show(this, new Point(e.X, e.Y));
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			if (isInitializing || paintCount == 0)
			{
				return;
			}
			// Leaving the control clears the hover tab, the button hover flags and the cursor, and
			// repaints the buttons that were hovered.
			if (hoverTab != null && !hoverTab.Selected)
			{
				hoverTab.ShowState = ShowStates.Normal;
			}
			hoverTab = null;
			mouseMovePoint = Point.Empty;
			if (isDropDownButtonHover)
			{
				isDropDownButtonHover = false;
				SetHoverCursor(false);
				RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7690), dropDownButtonBounds, false);
			}
			if (isCloseButtonHover)
			{
				isCloseButtonHover = false;
				SetHoverCursor(false);
				RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7690), closeButtonBounds, false);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void SetHoverCursor(bool isHover)
		{
			// Does nothing when CursorHover is Default. Otherwise the cursor in place on the first
			// call is kept in originalCursor and put back when isHover is false.
			if (CursorHover != Cursors.Default)
			{
				if (originalCursor == null)
				{
					originalCursor = Cursor;
				}
				if (isHover)
				{
					Cursor = CursorHover;
					return;
				}
				Cursor = originalCursor;
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnKeyUp(KeyEventArgs kevent)
		{
			base.OnKeyUp(kevent);
			if (isInitializing || paintCount == 0)
			{
				return;
			}
			// Ctrl+Tab moves to the next page and wraps around: with 3 pages, index 2 goes to 0,
			// and with no selection the first page is chosen.
			if (kevent.KeyData == (Keys.Tab | Keys.Control))
			{
				if (TabPages.Count == 0)
				{
					return;
				}
				int nextTabIndex = SelectedIndex;
				if (nextTabIndex == -1)
				{
					SelectTab(0);
					return;
				}
				if (nextTabIndex < TabPages.Count - 1)
				{
					nextTabIndex++;
					SelectTab(nextTabIndex);
					return;
				}
				if (nextTabIndex == TabPages.Count - 1)
				{
					SelectTab(0);
				}
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// Padding is updated before the refresh so pages dock to the new area before the tabs
			// are laid out.
			UpdateDockPadding();
			RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7744), true);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public override string ToString()
		{
			// Only the page count is put into the format string.
			return string.Format(tXRO532ohCAJ29VbKe.nqm0MxnY43(7790), TabPages.Count.ToString());
		}
		#endregion
		#endregion

		#region 方法

		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void UpdateDockPadding()
		{
			// Places the page area just below the header and its split line: with the defaults the
			// top is 30 + 10 + 1 = 41 and the other sides are 11.
			DockPadding.Top = ItemHeight + PaddingEdgesSize + 1;
			DockPadding.Bottom = PaddingEdgesSize + 1;
			DockPadding.Right = PaddingEdgesSize + 1;
			DockPadding.Left = PaddingEdgesSize + 1;
			foreach (TabPage item in TabPages)
			{
				// Any page in TabPages that is not yet a child control is hidden, docked to fill
				// and added to Controls here.
				if (!Controls.Contains(item))
				{
					item.Hide();
					item.Left = PaddingEdgesSize + 1;
					item.Top = ItemHeight + PaddingEdgesSize + 1;
					item.Dock = DockStyle.Fill;
					Controls.Add(item);
				}
			}
		}
		#region 增删

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void AddTab(TabPage tabPage)
		{
			AddTab(tabPage, false);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void AddTab(TabPage tabPage, bool autoSelect)
		{
			if (tabPage == null)
			{
				return;
			}
			TabPages.Add(tabPage);
			// The first page added is always selected; later pages are selected only when
			// autoSelect is true.
			if (autoSelect || TabPages.Count == 1)
			{
				SelectTab(tabPage);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveTab(TabPage tabPage)
		{
			// Null, a page not in TabPages and an AlwaysOpen page are ignored.
			if (tabPage == null)
			{
				return;
			}
			int index = TabPages.IndexOf(tabPage);
			if (index < 0)
			{
				return;
			}
			if (tabPage.AlwaysOpen)
			{
				return;
			}
			// TabPageClosing is raised only at run time outside initialization, and setting Cancel
			// keeps the page.
			if (!isInitializing && !IsDesignMode)
			{
				var list = new List<TabPage>();
				list.Add(tabPage);
				var e = new TabPageClosingEventArgs(list);
				e.CloseInfo = tXRO532ohCAJ29VbKe.nqm0MxnY43(7852);
				OnTabPageClosing(e);
				if (e.Cancel)
				{
					return;
				}
			}
			if (Controls.Contains(tabPage))
			{
				Controls.Remove(tabPage);
			}
			TabPages.Remove(tabPage);
			if (tabPage == selectedTab)
			{
				selectedTab = null;
			}

			if (!isInitializing && !IsDesignMode)
			{
				OnTabPageClosed(new EventArgs());
			}
			// After removing the selected page, the page that moved into its slot is selected, or
			// the new last page when the last was removed. For example, removing index 3 of 4
			// selects index 2.
			if (TabPages.Count > 0 && selectedTab == null)
			{
				SelectTab(TabPages[(index == TabPages.Count) ? (TabPages.Count - 1) : index]);
				return;
			}
			// Reached only when no new selection was made; RefreshControl then lays out the
			// remaining tabs.
			RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7866), true);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveOtherTab(TabPage tabPage)
		{
			if (tabPage == null)
			{
				return;
			}
			int index = TabPages.IndexOf(tabPage);
			if (index < 0)
			{
				return;
			}
			// Collects every page except the given one and the AlwaysOpen pages, and announces
			// them in one TabPageClosing event.
			var list = new List<TabPage>();
			foreach (TabPage item in TabPages)
			{
				if (!item.AlwaysOpen && item != tabPage)
				{
					list.Add(item);
				}
			}
			if (list.Count == 0)
			{
				return;
			}
			TabPageClosingEventArgs e;
			if (!isInitializing && !IsDesignMode)
			{
				e = new TabPageClosingEventArgs(list);
				e.CloseInfo = tXRO532ohCAJ29VbKe.nqm0MxnY43(7914);
				OnTabPageClosing(e);
				if (e.Cancel)
				{
					return;
				}
			}
			foreach (TabPage item in list)
			{
				if (Controls.Contains(item))
				{
					Controls.Remove(item);
				}
				TabPages.Remove(item);
			}
			list.Clear();
			// If the selected page was among those removed, the kept page becomes selected.
			if (selectedTab != null && TabPages.IndexOf(selectedTab) < 0)
			{
				selectedTab = null;
				SelectTab(tabPage);
			}
			RefreshControl(tXRO532ohCAJ29VbKe.nqm0MxnY43(7930), true);

			if (!isInitializing && !IsDesignMode)
			{
				OnTabPageClosed(new EventArgs());
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void RemoveAll()
		{
			// If several pages are AlwaysOpen, this ends up holding the last one found, and that
			// page is selected after the removal.
			TabPage tabPage = null;
			List<TabPage> list = new List<TabPage>();
			foreach (TabPage item in TabPages)
			{
				if (item.AlwaysOpen)
				{
					tabPage = item;
				}
				else
				{
					list.Add(item);
				}
			}
			if (list.Count == 0)
			{
				return;
			}
			TabPageClosingEventArgs e;
			if (!isInitializing && !IsDesignMode)
			{
				e = new TabPageClosingEventArgs(list);
				e.CloseInfo = tXRO532ohCAJ29VbKe.nqm0MxnY43(7988);
				OnTabPageClosing(e);
				if (e.Cancel)
				{
					return;
				}
			}
			foreach (var item in list)
			{
				if (Controls.Contains(item))
				{
					Controls.Remove(item);
				}
				TabPages.Remove(item);
			}
			list.Clear();
			// With no AlwaysOpen page left, nothing stays selected.
			if (tabPage == null)
			{
				selectedTab = null;
			}

			if (!isInitializing && !IsDesignMode)
			{
				OnTabPageClosed(new EventArgs());
			}
			if (tabPage != null)
			{
				SelectTab(tabPage);
			}
		}
		#endregion

		#region 选中/取消

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void SelectTab(int index)
		{
			// An index outside 0 to Count - 1 is ignored, as is a page whose Selected flag is
			// already set.
			if (index < 0 || index >= TabPages.Count)
			{
				return;
			}
			TabPage newTab = TabPages[index];
			if (newTab.Selected)
			{
				return;
			}
			selectedTab = newTab;
			// Marks the new page, shows it (ShowSelectedTab may move it forward), then clears the
			// flag, resets the state and hides every other page.
			newTab._Selected = true;
			newTab.ShowState = ShowStates.Selected;
			ShowSelectedTab(newTab);
			foreach (TabPage item in TabPages)
			{
				if (item != newTab)
				{
					item._Selected = false;
					item.ShowState = ShowStates.Normal;
					item.Hide();
				}
			}
			if (SelectedFocus)
			{
				if (newTab.DisplayControl != null)
				{
					newTab.DisplayControl.Focus();
				}
			}
			if (!isInitializing && !IsDesignMode)
			{
				// The event carries the index passed in, which was read before ShowSelectedTab may
				// have moved the page.
				OnSelected(new TabControlEventArgs(newTab, index));
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void SelectTab(TabPage tabPage)
		{
			// The page is resolved by its position in TabPages, and SelectTab(int) drops a
			// negative result.
			SelectTab(TabPages.IndexOf(tabPage));
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void DeselectTab(int index)
		{
			// Selects the page after the given index. When the given page is the last one, the
			// next index is out of range and nothing changes; for example, index 1 selects 2.
			index++;
			if (index < 0 || index >= TabPages.Count)
			{
				return;
			}
			SelectTab(index);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void DeselectTab(TabPage tabPage)
		{
			if (tabPage == null)
			{
				// Null is ignored; otherwise the page is resolved to its index and passed on.
				return;
			}
			DeselectTab(TabPages.IndexOf(tabPage));
		}
		#endregion

		[MethodImpl(MethodImplOptions.NoInlining)]
		public TabPage TabPageFromPoint(Point point)
		{
			// Point.Empty stands for "no point", which is why the mouse handlers reset their
			// points to it. Tabs with empty bounds contain no point and never match.
			if (point.IsEmpty)
			{
				return null;
			}
			foreach (TabPage item in TabPages)
			{
				if (item.TabBounds.Contains(point))
				{
					return item;
				}
			}
			return null;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public int TabPageIndexFromPoint(Point point)
		{
			// Index form of TabPageFromPoint, with -1 for no match or an empty point.
			if (point.IsEmpty)
			{
				return -1;
			}
			for (int i = 0; i < TabPages.Count; i++)
			{
				if (TabPages[i].TabBounds.Contains(point))
				{
					return i;
				}
			}
			return -1;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void LoadRightClickMenu()
		{
			// The right-click menu is built only once. Its three Tag values are the same ones
			// OnMenuItemClicked compares against to close the page, the other pages or all pages.
			if (rightClickMenu.Items.Count > 0)
			{
				return;
			}
			ToolStripMenuItem toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8002));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(8024);
			rightClickMenu.Items.Add(toolStripMenuItem);
			toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8038));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(7914);
			rightClickMenu.Items.Add(toolStripMenuItem);
			toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8062));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(7988);
			rightClickMenu.Items.Add(toolStripMenuItem);
		}

		/// <summary>
		/// Virtual, so a subclass can change what the drop-down lists. It disposes the previous
		/// items, adds one item per page with the page as its Tag, then a separator and the same
		/// three commands as the right-click menu.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void LoadDropMenu()
		{
			int i;
			if (dropDownMenu != null && !dropDownMenu.IsDisposed)
			{
				for (i = 0; i < dropDownMenu.Items.Count; i++)
				{
					dropDownMenu.Items[i].Dispose();
				}
				dropDownMenu.Items.Clear();
			}
			ToolStripMenuItem toolStripMenuItem;
			foreach (TabPage item in TabPages)
			{
				toolStripMenuItem = new ToolStripMenuItem(item.Title);
				toolStripMenuItem.Tag = item;
				dropDownMenu.Items.Add(toolStripMenuItem);
			}
			dropDownMenu.Items.Add(new ToolStripSeparator());
			toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8002));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(8024);
			dropDownMenu.Items.Add(toolStripMenuItem);
			toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8038));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(7914);
			dropDownMenu.Items.Add(toolStripMenuItem);
			toolStripMenuItem = new ToolStripMenuItem(tXRO532ohCAJ29VbKe.nqm0MxnY43(8062));
			toolStripMenuItem.Tag = tXRO532ohCAJ29VbKe.nqm0MxnY43(7988);
			dropDownMenu.Items.Add(toolStripMenuItem);
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnMenuItemClicked(object sender, ToolStripItemClickedEventArgs e)
		{
			// Items without a Tag, such as the separator, are ignored. A TabPage tag selects that
			// page; string tags are matched by text against the three command values.
			if (e.ClickedItem.Tag == null)
			{
				return;
			}
			if (e.ClickedItem.Tag is ToolStripSeparator)
			{
				return;
			}
			if (e.ClickedItem.Tag is TabPage)
			{
				SelectTab(e.ClickedItem.Tag as TabPage);
				return;
			}
			if (e.ClickedItem.Tag.ToString() == tXRO532ohCAJ29VbKe.nqm0MxnY43(8024))
			{
				RemoveTab(SelectedTab);
				return;
			}
			if (e.ClickedItem.Tag.ToString() == tXRO532ohCAJ29VbKe.nqm0MxnY43(7914))
			{
				RemoveOtherTab(SelectedTab);
				return;
			}
			if (e.ClickedItem.Tag.ToString() == tXRO532ohCAJ29VbKe.nqm0MxnY43(7988))
			{
				RemoveAll();
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public virtual void ShowMenu()
		{
			// Opens under the drop-down button's bottom-left corner, and only when the menu is not
			// already showing and has items.
			if (!dropDownMenu.Visible && dropDownMenu.Items.Count > 0)
			{
				dropDownMenu.Show(this, dropDownButtonBounds.Left, dropDownButtonBounds.Bottom);
			}
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		private void ShowSelectedTab(TabPage tabPage)
		{
			tabPage.Show();
			// AlwaysOpen pages, calls before the first paint and pages whose tab is already
			// visible are not moved.
			if (tabPage.AlwaysOpen)
			{
				return;
			}
			if (paintCount == 0)
			{
				return;
			}
			if (tabPage.TabBounds.IsEmpty == false)
			{
				return;
			}
			// A selected page whose tab overflowed is moved to the position equal to the number of
			// AlwaysOpen pages, so it appears in view after a relayout. For example, with 2 such
			// pages it goes to index 2.
			int alwaysOpenCount = 0;
			foreach (TabPage item in TabPages)
			{
				if (item.AlwaysOpen)
				{
					alwaysOpenCount++;
				}
			}
			TabPages.Remove(tabPage);
			TabPages.Insert(alwaysOpenCount, tabPage);
		}
		#endregion

		#region 自定义事件

		/// <summary>
		/// 页面关闭时发生。
		/// </summary>
		[Category("Norneto"), Description("页面关闭时发生。")]
		public event EventHandler<TabPageClosingEventArgs> TabPageClosing;

		/// <summary>
		/// The delegate is copied to a local first, so the null check and the call use the same
		/// handler list.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnTabPageClosing(TabPageClosingEventArgs e)
		{
			var eventHandler = this.TabPageClosing;
			if (eventHandler != null)
			{
				eventHandler(this, e);
			}
		}


		/// <summary>
		/// 页面关闭后发生。
		/// </summary>
		[Category("Norneto"), Description("页面关闭后发生。")]
		public event EventHandler<EventArgs> TabPageClosed;

		/// <summary>
		/// Raised after pages are removed; it carries no information about which pages were closed.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnTabPageClosed(EventArgs e)
		{
			var eventHandler = this.TabPageClosed;
			if (eventHandler != null)
			{
				eventHandler(this, e);
			}
		}

		/// <summary>
		/// 当选择某个选项卡后发生。
		/// </summary>
		[Category("Norneto"), Description("当选择某个选项卡后发生。")]
		public event EventHandler<TabControlEventArgs> Selected;

		/// <summary>
		/// Raised by SelectTab only at run time outside initialization, with the new page and the
		/// index that was requested.
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void OnSelected(TabControlEventArgs e)
		{
			var eventHandler = this.Selected;
			if (eventHandler != null)
			{
				eventHandler(this, e);
			}
		}

		#endregion
	}
}

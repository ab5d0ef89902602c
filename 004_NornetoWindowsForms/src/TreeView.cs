/*
 * Extends the WinForms tree view so that every row is drawn by this class instead of the native
 * control. The row layout has an expand arrow, an optional check box, an image and text, and it is
 * computed in one place. The skin objects supply the colours, and the Renderer helpers do the
 * drawing. OnPaint walks the visible nodes from the top and passes each one to OnDrawNode, which
 * colours the row by state: selected first, then pressed (clickNode), then hovered
 * (mouseOverNode). The mouse handlers keep these node fields up to date and repaint only the
 * affected rows. A press and release on the same node either toggles its drawn check box or
 * expands or collapses it, and OnAfterCheck can cascade check states down and up the tree.
 */
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 表示Windows 树视图控件，该控件显示树节点的列表，树节点可能会包含其他树节点。
	/// </summary>
	public class TreeView : System.Windows.Forms.TreeView
	{
		#region 列表
		/// <summary>
		/// -1 means no expanded image; OnDrawNode range-checks this index, so -1 or any
		/// out-of-range value falls back to the node's own image.
		/// </summary>
		private int expandedImageIndex = -1;
		/// <summary>
		/// 获取或设置当树节点处于展开状态时所显示的图像的图像列表索引值。
		/// </summary>
		[DefaultValue(-1)]
		[Category("Norneto")]
		[Description("获取或设置当树节点处于展开状态时所显示的图像的图像列表索引值。")]
		public int ExpandedImageIndex
		{
			get { return this.expandedImageIndex; }
			set
			{
				if (this.expandedImageIndex != value)
				{
					this.expandedImageIndex = value;

					// The whole control is repainted because every expanded row may use this
					// image.
					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// True puts the arrow 4 px in from the right edge of the client area; false puts it at the
		/// indent start and shifts the check box, image and text right by 20 px (16 px arrow plus a
		/// 4 px gap).
		/// </summary>
		private bool expandedFlagRightLayout = true;
		/// <summary>
		/// 获取或设置一个值，该值指示展开状态标记放置于右边。
		/// </summary>
		[DefaultValue(true)]
		[Category("Norneto")]
		[Description("获取或设置一个值，该值指示展开状态标记放置于右边。")]
		public bool ExpandedFlagRightLayout
		{
			get { return this.expandedFlagRightLayout; }
			set
			{
				if (this.expandedFlagRightLayout != value)
				{
					this.expandedFlagRightLayout = value;

					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// Left margin added before indentation: CalcNodeRects starts each row at Left + OffsetX +
		/// Level * Indent, so a level-2 node with Indent 20 starts at x = 50.
		/// </summary>
		private int offsetX = 10;
		/// <summary>
		/// 获取或设置节点的X偏移量。
		/// </summary>
		[DefaultValue(10)]
		[Category("Norneto")]
		[Description("获取或设置节点的X偏移量。")]
		public int OffsetX
		{
			get { return this.offsetX; }
			set
			{
				if (this.offsetX != value)
				{
					this.offsetX = value;

					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// Gap between the last placed element (arrow, check box or image) and the start of the
		/// text rectangle.
		/// </summary>
		private int textOffsetX = 2;
		/// <summary>
		/// 获取或设置文本的X偏移量。
		/// </summary>
		[DefaultValue(2)]
		[Category("Norneto")]
		[Description("获取或设置文本的X偏移量。")]
		public int TextOffsetX
		{
			get { return this.textOffsetX; }
			set
			{
				if (this.textOffsetX != value)
				{
					this.textOffsetX = value;

					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// The skins are created lazily with a reference to this control, so the getter never
		/// returns null; Content visibility makes the designer serialize the skin's properties
		/// rather than replace the object.
		/// </summary>
		private TreeViewSkinNormal skinNormal;
		/// <summary>
		/// 获取或设置控件的肤色配置(通常状态时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Norneto")]
		[TypeConverterAttribute(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(通常状态时)。")]
		public TreeViewSkinNormal SkinNormal
		{
			get
			{
				if (this.skinNormal == null)
					this.skinNormal = new TreeViewSkinNormal(this);
				return this.skinNormal;
			}
			set
			{
				// Assigning a new skin does not repaint; the new colours appear on the next paint.
				if (this.skinNormal != value)
					this.skinNormal = value;
			}
		}

		private TreeViewSkinHover skinHover;
		/// <summary>
		/// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Norneto")]
		[TypeConverterAttribute(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
		public TreeViewSkinHover SkinHover
		{
			get
			{
				if (this.skinHover == null)
					this.skinHover = new TreeViewSkinHover(this);
				return this.skinHover;
			}
			set
			{
				if (this.skinHover != value)
					this.skinHover = value;
			}
		}

		private TreeViewSkinPressed skinPressed;
		/// <summary>
		/// 获取或设置控件的肤色配置(鼠标或键盘按下时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Norneto")]
		[TypeConverterAttribute(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
		public TreeViewSkinPressed SkinPressed
		{
			get
			{
				if (this.skinPressed == null)
					this.skinPressed = new TreeViewSkinPressed(this);
				return this.skinPressed;
			}
			set
			{
				if (this.skinPressed != value)
					this.skinPressed = value;
			}
		}

		private TreeViewSkinSelected skinSelected;
		/// <summary>
		/// 获取或设置控件的肤色配置(选定时)。
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[Category("Norneto")]
		[TypeConverterAttribute(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(选定时)。")]
		public TreeViewSkinSelected SkinSeleted
		{
			get
			{
				if (this.skinSelected == null)
					this.skinSelected = new TreeViewSkinSelected(this);
				return this.skinSelected;
			}
			set
			{
				if (this.skinSelected != value)
					this.skinSelected = value;
			}
		}

		/// <summary>
		/// Replaces the native CheckBoxes, which is held at false; the boxes are drawn in
		/// OnDrawNode and hit-tested in OnMouseUp.
		/// </summary>
		private bool showCheckBoxes;
		/// <summary>
		/// 获取或设置一个值，用以指示是否在树视图控件中的树节点旁显示复选框。
		/// </summary>
		[DefaultValue(false)]
		[Category("Norneto")]
		[Description("获取或设置一个值，用以指示是否在树视图控件中的树节点旁显示复选框。")]
		public bool ShowCheckBoxes
		{
			get { return this.showCheckBoxes; }
			set
			{
				if (this.showCheckBoxes != value)
				{
					this.showCheckBoxes = value;

					this.Invalidate();
				}
			}
		}

		/// <summary>
		/// Only read in OnAfterCheck; it changes behaviour, not appearance, so no repaint is
		/// needed.
		/// </summary>
		private bool isAutoChecked;
		/// <summary>
		/// 获取或设置一个值，用以指示树节点的选中状态(即Checked属性值)发生改变时是否自动改变子节点及其父节点的选中状态。
		/// </summary>
		[DefaultValue(false)]
		[Category("Norneto")]
		[Description("获取或设置一个值，用以指示树节点的选中状态(即Checked属性值)发生改变时是否自动改变子节点及其父节点的选中状态。")]
		public bool IsAutoChecked
		{
			get { return this.isAutoChecked; }
			set
			{
				if (this.isAutoChecked != value)
				{
					this.isAutoChecked = value;
				}
			}
		}
		#endregion

		#region 属性
		/// <summary>
		/// 获取或设置控件的背景色。
		/// </summary>
		[DefaultValue(typeof(Color), "White")]
		[Category("Norneto")]
		[Description("获取或设置控件的背景色。")]
		[Browsable(false)]
		public override Color BackColor
		{
			get { return base.BackColor; }
			set
			{
				if (base.BackColor != value)
				{
					base.BackColor = value;

					// Mirrored into the normal skin, because OnDrawNode takes colours from the
					// skins rather than from base.BackColor.
					this.SkinNormal.BackColor = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的前景色。
		/// </summary>
		[DefaultValue(typeof(Color), "Black")]
		[Category("Norneto")]
		[Description("获取或设置控件的前景色。")]
		[Browsable(false)]
		public override Color ForeColor
		{
			get { return base.ForeColor; }
			set
			{
				if (base.ForeColor != value)
				{
					base.ForeColor = value;

					// Mirrored for the same reason; unselected, unhovered text is drawn with
					// SkinNormal.ForeColorNode.
					this.SkinNormal.ForeColorNode = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置由该树视图控件绘制的树节点的绘制方式。 
		/// </summary>
		[DefaultValue(TreeViewDrawMode.OwnerDrawAll)]
		[Browsable(false)]
		public new TreeViewDrawMode DrawMode
		{
			// Always reports OwnerDrawAll, matching what the constructor sets on the base control.
			get { return TreeViewDrawMode.OwnerDrawAll; }
			set { base.DrawMode = value; }
		}

		/// <summary>
		/// 获取或设置一个值，用以指示是否在树视图控件中的树节点旁显示复选框。 
		/// </summary>
		[Browsable(false)]
		public new bool CheckBoxes
		{
			// Native check boxes are kept off; drawn ones are controlled by ShowCheckBoxes.
			get { return false; }
			set { base.CheckBoxes = false; }
		}

		/// <summary>
		/// 获取或设置一个值，该值指示树视图控件是否在树节点名称左侧显示加号 (+) 和减号 (-) 按钮。
		/// </summary>
		[Browsable(false)]
		[DefaultValue(false)]
		public new bool ShowPlusMinus
		{
			// Native plus/minus buttons are kept off; OnDrawNode draws its own arrow for nodes
			// with children.
			get { return false; }
			set { base.ShowPlusMinus = false; }
		}

		/// <summary>
		/// 获取或设置一个值，该值指示树视图控件是否绘制连接父节点和子节点的线。
		/// </summary>
		[Browsable(false)]
		[DefaultValue(false)]
		public new bool ShowLines
		{
			// Connecting lines are never drawn by this control.
			get { return false; }
			set { base.ShowLines = false; }
		}

		/// <summary>
		/// 获取或设置一个值，该值指示树视图控件是否绘制连接树根节点的线。
		/// </summary>
		[Browsable(false)]
		[DefaultValue(false)]
		public new bool ShowRootLines
		{
			// Root lines are kept off like the other native decorations.
			get { return false; }
			set { base.ShowRootLines = false; }
		}

		/// <summary>
		/// 获取或设置用于连接树节点的线条的颜色。 
		/// </summary>
		[Browsable(false)]
		public new Color LineColor
		{
			get { return base.LineColor; }
			set { base.LineColor = value; }
		}

		/// <summary>
		/// 获取或设置一个值，用以指示用户是否可编辑树节点的标签。
		/// </summary>
		[Browsable(false)]
		public new bool LabelEdit
		{
			// Label editing is held off, so the native edit box never appears.
			get { return false; }
			set { base.LabelEdit = false; }
		}

		/// <summary>
		/// 获取或设置树节点是否跨越树的整个宽度。
		/// </summary>
		[Browsable(false)]
		public new bool FullRowSelect
		{
			// The native full-row mode is kept off; OnDrawNode still fills the row across the full
			// client width itself.
			get { return false; }
			set { base.FullRowSelect = false; }
		}

		/// <summary>
		/// 获取或设置一个值，该值指示当鼠标指针暂停于树节点上时，树节点是否看上去像超链接。
		/// </summary>
		[Browsable(false)]
		public new bool HotTracking
		{
			// Native hot tracking is kept off; hover is tracked through mouseOverNode and drawn
			// with SkinHover.
			get { return false; }
			set { base.HotTracking = false; }
		}

		/// <summary>
		/// 获取或设置一个值，用以指示当控件失去焦点时，所选树节点是否仍然显示高亮。
		/// </summary>
		[Browsable(false)]
		public new bool HideSelection
		{
			// Held at true in both the getter and the base property.
			get { return true; }
			set { base.HideSelection = true; }
		}

		/// <summary>
		/// 获取一个值，该值指示应用是否处于设计模式。 
		/// </summary>
		[Browsable(false)]
		public bool IsDesignMode
		{
			get
			{
				// True when a designer host service can be obtained through the control's site, or
				// when LicenseManager reports design-time usage.
				return this.GetService(typeof(IDesignerHost)) != null || LicenseManager.UsageMode == LicenseUsageMode.Designtime;
			}
		}
		#endregion

		/// <summary>
		/// 初始化 <see cref="TreeView"/> 类的新实例。
		/// </summary>
		public TreeView()
		{
			// Resets the fields to the same values their DefaultValue attributes declare.
			this.expandedImageIndex = -1;
			this.expandedFlagRightLayout = true;
			this.offsetX = 10;
			this.textOffsetX = 2;

			//光标
			this.cursorHover = Cursors.Hand;
			// By default the hand cursor is shown over nodes and the wait cursor while the left
			// button is held on a node.
			this.cursorPressed = Cursors.WaitCursor;

			//设置控件样式
			this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint, true);
			// UserPaint routes painting through OnPaint below; double buffering draws all rows to
			// a buffer before they reach the screen.
			this.SetStyle(ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);

			//属性
			base.BackColor = Color.White;
			base.ForeColor = SystemColors.ControlText;
			// Owner drawing is set on the base control so the native control raises node drawing
			// through OnDrawNode.
			base.DrawMode = TreeViewDrawMode.OwnerDrawAll;
			base.ShowPlusMinus = false;
			base.ShowLines = false;
			base.ShowRootLines = false;
		}

		/// <summary>
		/// 绘制树视图控件上的内容。
		/// </summary>
		protected override void OnPaint(PaintEventArgs e)
		{
			Graphics g = e.Graphics;
			try
			{
				// allowPaint becomes non-zero on the first paint; the mouse handlers return early
				// until then, so no press or hover state is tracked before the control has drawn.
				if (this.allowPaint == 0)
					this.allowPaint++;

				//绘制可见节点区域
				Point pt = new Point(this.ClientRectangle.Left + 1, this.ClientRectangle.Top + 1);
				TreeNode node = this.GetNodeAt(pt);
				if (node != null)
				{
					// Default state is passed because OnDrawNode works out selected, pressed and
					// hover state from its own fields.
					this.OnDrawNode(new DrawTreeNodeEventArgs(e.Graphics, node, node.Bounds, TreeNodeStates.Default));

					while (true)
					{
						// NextVisibleNode follows display order through expanded children; the
						// loop ends at the last node or at the first row whose top is below the
						// client area.
						TreeNode nextNode = node.NextVisibleNode;
						if (nextNode == null)
							break;

						//检查节点是否在控件的显示区域
						if (nextNode.Bounds.Top >= this.ClientRectangle.Bottom)
							break;

						this.OnDrawNode(new DrawTreeNodeEventArgs(e.Graphics, nextNode, nextNode.Bounds, TreeNodeStates.Default));

						node = nextNode;
					}
				}
			}
			catch (Exception ex)
			{
				// Any exception thrown while drawing is handed to Renderer.Exception with the
				// graphics and back colour instead of leaving OnPaint.
				Renderer.Exception(g, ex, this.BackColor);
			}
		}

		/// <summary>
		/// 绘制树节点。
		/// </summary>
		protected override void OnDrawNode(DrawTreeNodeEventArgs e)
		{
			// Empty bounds mean the node has no on-screen row, so there is nothing to draw.
			Rectangle bounds = e.Bounds;
			if (bounds.IsEmpty)
				return;

			if (this.allowPaint == 0)
				this.allowPaint++;

			//绘制节点的背景及鼠标状态背景
			Rectangle r = this.ClientRectangle;
			// The highlight band spans the full client width at the node's vertical position, not
			// just the node's native bounds.
			Rectangle brect = new Rectangle(r.Left, e.Bounds.Top, this.ClientRectangle.Width, e.Bounds.Height);
			// Priority is selected, then pressed, then hovered; a row in none of these states gets
			// no fill here.
			if (e.Node.IsSelected)
			{
				e.Graphics.FillRectangle(Renderer.GetBrush(this.SkinNormal.BackColorCurrentNode), brect);
			}
			else if (e.Node == this.clickNode)
			{
				e.Graphics.FillRectangle(Renderer.GetBrush(this.SkinPressed.BackColorNode), brect);
			}
			else if (e.Node == this.mouseOverNode)
			{
				e.Graphics.FillRectangle(Renderer.GetBrush(this.SkinHover.BackColorNode), brect);
			}

			//计算节点内容各个矩形
			Rectangle expandedRect = Rectangle.Empty;	//展开状态区域
			Rectangle checkRect = Rectangle.Empty;		//选择框区域
			Rectangle iamgeRect = Rectangle.Empty;		//图像区域
			Rectangle textRect = Rectangle.Empty;		//文本区域
			// The same layout routine is used by OnMouseUp, so the drawn check box and the
			// clickable one always coincide.
			this.CalcNodeRects(e.Node, ref expandedRect, ref checkRect, ref iamgeRect, ref textRect);

			//绘制节点的展开状态标记
			if (e.Node.Nodes.Count > 0)
			{
				// The arrow is drawn only for nodes with children: pointing down when expanded and
				// right when collapsed.
				float penWidth = 4.0F;
				if (e.Node.IsExpanded)
				{
					//展开了节点
					//展开向下箭头
					Renderer.DrawArrowDown(e.Graphics, expandedRect, this.SkinNormal.ExpandedFlagColor, penWidth);
				}
				else
				{
					//未展开节点
					//收缩向右箭头
					Renderer.DrawArrowRight(e.Graphics, expandedRect, this.SkinNormal.ExpandedFlagColor, penWidth);
				}
			}

			//绘制节点复选框
			if (this.ShowCheckBoxes)
			{

				// A checked box gets a rounded filled background, border and tick from the
				// selected skin; an unchecked box is only outlined with the normal skin's tick
				// border colour.
				if (e.Node.Checked)
				{
					//已选状态
					using (GraphicsPath path = Renderer.CreateCornerPath(checkRect, 3.0f, BorderCornerMode.All))
					{
						Renderer.FillPath(e.Graphics, path, this.SkinSeleted.BackColorTick);
						Renderer.DrawBorder(e.Graphics, path, this.SkinSeleted.BorderColorTick, 1);
					}
					Renderer.DrawCheckBoxState(e.Graphics, CheckState.Checked, checkRect, this.SkinSeleted.ForeColorTick);
				}
				else
				{
					//非选
					using (GraphicsPath path = Renderer.CreateCornerPath(checkRect, 3.0f, BorderCornerMode.All))
					{
						Renderer.DrawBorder(e.Graphics, path, this.SkinNormal.BorderColorTick, 1);
					}
				}
			}

			//绘制节点关联图像
			if (this.ImageList != null)
			{
				// Image lookup order is: the expanded image if the node is expanded and the index
				// is valid, then the node's ImageIndex, then the control's ImageIndex. Example: an
				// expanded node with ExpandedImageIndex -1 and ImageIndex 3 in a 5-image list gets
				// image 3.
				Image image = null;
				if (e.Node.IsExpanded && this.ExpandedImageIndex >= 0 && this.ExpandedImageIndex < this.ImageList.Images.Count)
				{
					//如果是展开状态则获取展开图标
					image = this.ImageList.Images[this.ExpandedImageIndex];
				}
				if (image == null)
				{
					if (e.Node.ImageIndex >= 0 && e.Node.ImageIndex < this.ImageList.Images.Count)
					{
						image = this.ImageList.Images[e.Node.ImageIndex];
					}
					if (image == null && this.ImageIndex >= 0 && this.ImageIndex < this.ImageList.Images.Count)
					{
						image = this.ImageList.Images[this.ImageIndex];
					}
				}
				if (image != null)
				{
					//绘制节点图像
					InterpolationMode oldInterpolationMode = e.Graphics.InterpolationMode;
					e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
					if (e.Node == this.clickNode)
					{
						Rectangle rect = iamgeRect;
						// A pressed node's image is drawn 1 px lower to give a pushed look.
						rect.Y += 1;//按下就加多1像素
						Renderer.ImageFillRect(e.Graphics, rect, image, 1);
					}
					else
					{
						Renderer.ImageFillRect(e.Graphics, iamgeRect, image, 1);
					}
					e.Graphics.InterpolationMode = oldInterpolationMode;
				}
			}

			//绘制节点关联文本
			if (!string.IsNullOrEmpty(e.Node.Text))
			{
				// NoPrefix draws '&' literally instead of as a mnemonic underline, and
				// VerticalCenter centres the text in the row height.
				TextFormatFlags flags = TextFormatFlags.PreserveGraphicsClipping;
				flags |= TextFormatFlags.NoPrefix;
				flags |= TextFormatFlags.VerticalCenter;

				// For a pressed node, a selected one keeps bold text in the selected colour;
				// otherwise the pressed skin colour is used.
				if (e.Node == this.clickNode)
				{
					//检查节点是否选定
					if (e.Node.IsSelected)
					{
						//选定则绘制按下状态字体粗体
						using (Font font = new Font(this.Font, FontStyle.Bold))
						{
							Renderer.DrawTextMouseLeftDown(e.Graphics, e.Node.Text, font, textRect, this.SkinSeleted.ForeColorNode, flags);
						}
					}
					else
					{
						//非选定则绘制按下状态字体常规
						Renderer.DrawTextMouseLeftDown(e.Graphics, e.Node.Text, this.Font, textRect, this.SkinPressed.ForeColorNode, flags);
						return;
					}
				}
				else
				{
					//检查节点是否选定
					if (e.Node.IsSelected)
					{
						// The bold font is created per row and disposed straight after drawing.
						using (Font font = new Font(this.Font, FontStyle.Bold))
						{
							Renderer.DrawText(e.Graphics, e.Node.Text, font, textRect, this.SkinSeleted.ForeColorNode, flags);
						}
					}
					else
					{
						// Unselected text uses the hover colour when the mouse is over the row,
						// otherwise the normal colour.
						Renderer.DrawText(e.Graphics, e.Node.Text, this.Font, textRect, e.Node == this.mouseOverNode ? this.SkinHover.ForeColorNode : this.SkinNormal.ForeColorNode, flags);
					}
				}
			}
		}

		/// <summary>
		/// 计算节点内的每个区域。
		/// </summary>
		private void CalcNodeRects(TreeNode node, ref Rectangle expandedRect, ref Rectangle checkRect, ref Rectangle iamgeRect, ref Rectangle textRect)
		{
			// Lays elements out left to right, each advancing x by its width plus 4 px. Example:
			// left layout, OffsetX 10, level 1, Indent 20, row height 20: arrow 30–46, box 50–68,
			// image 72–90, x becomes 94 and then 90, so text starts at 92. Rectangles not placed
			// stay Empty.
			Rectangle r = this.ClientRectangle;
			Rectangle brect = new Rectangle(r.Left, node.Bounds.Top, this.ClientRectangle.Width, node.Bounds.Height);	//节点区域

			int x = r.Left + this.OffsetX + node.Level * this.Indent;	//保存内部偏移X

			//节点图标状态框区域
			if (this.ExpandedFlagRightLayout)
			{
				// Right layout: a 16 px arrow ending 4 px before the right edge, vertically
				// centred ((20 - 16) / 2 = 2 px down in a 20 px row).
				expandedRect = new Rectangle(this.ClientRectangle.Right - 4 - 16, brect.Top + (brect.Height - 16) / 2, 16, 16);
			}
			else
			{
				expandedRect = new Rectangle(x, brect.Top + (brect.Height - 16) / 2, 16, 16);
				x = expandedRect.Right + 4;
			}

			//节点选择框区域
			if (this.ShowCheckBoxes)
			{
				// Boxes are 18 px square unless the row is shorter; a 16 px row gets a 14 px box.
				int ck_len = 18;
				if (ck_len > node.Bounds.Height)
					ck_len = node.Bounds.Height - 2;

				checkRect = new Rectangle(x, brect.Top + (brect.Height - ck_len) / 2, ck_len, ck_len);
				x = checkRect.Right + 4;
			}

			//图标区域
			if (this.ImageList != null)
			{
				int im_len = 18;
				if (im_len > node.Bounds.Height)
					im_len = node.Bounds.Height - 2;

				iamgeRect = new Rectangle(x, brect.Top + (brect.Height - im_len) / 2, im_len, im_len);
				x = iamgeRect.Right + 4;
			}

			// Removes the 4 px gap added after the last element; when no element was placed, this
			// also moves the text 4 px left of the indent start.
			x -= 4;//减去无效偏移量

			//文本区域
			if (this.ExpandedFlagRightLayout)
			{
				// In right layout, the text ends where the arrow begins, so long text does not run
				// under the arrow.
				textRect = new Rectangle(x + this.TextOffsetX, brect.Top, expandedRect.Left - x - this.TextOffsetX, brect.Height);
			}
			else
			{
				// Otherwise the text extends to the right edge of the client area.
				textRect = new Rectangle(x + this.TextOffsetX, brect.Top, brect.Right - x - this.TextOffsetX, brect.Height);
			}
		}

		/// <summary>
		/// 使特地树节点无效并导致使树节点重绘。
		/// </summary>
		private void InvalidateNode(TreeNode node)
		{
			// A null node is ignored, so callers can pass unset node fields directly.
			if (node == null)
				return;

			// Only this row's band is repainted, across the full width, matching the highlight
			// band drawn in OnDrawNode.
			Rectangle brect = new Rectangle(0, node.Bounds.Top, this.ClientRectangle.Width, node.Bounds.Height);
			this.Invalidate(brect);
		}

		#region 光标
		/// <summary>
		/// Shown by SetCursor when over a node and no pressed cursor applies.
		/// </summary>
		private Cursor cursorHover;
		/// <summary>
		/// 获取或设置一个值，当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。
		/// </summary>
		[DefaultValue(typeof(Cursor), "Hand")]
		[Category("Norneto")]
		[Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。")]
		public Cursor CursorHover
		{
			get { return this.cursorHover; }
			set
			{
				if (this.cursorHover != value)
				{
					this.cursorHover = value;
				}
			}
		}

		/// <summary>
		/// Takes precedence over CursorHover while MousePressed is true.
		/// </summary>
		private Cursor cursorPressed;
		/// <summary>
		/// 获取或设置一个值，当鼠标或键盘按下时，使用的光标。
		/// </summary>
		[DefaultValue(typeof(Cursor), "WaitCursor")]
		[Category("Norneto")]
		[Description("当鼠标或键盘按下时，使用的光标。")]
		public Cursor CursorPressed
		{
			get { return this.cursorPressed; }
			set
			{
				if (this.cursorPressed != value)
				{
					this.cursorPressed = value;
				}
			}
		}
		#endregion

		#region 鼠标事件
		/// <summary>
		/// allowPaint gates mouse handling until the first paint. MouseRawClicks holds the click
		/// count of the last left press and is read by the expand/collapse overrides. FirstLocation
		/// is the press point checked on release.
		/// </summary>
		private int allowPaint;
		private int MouseRawClicks;
		private bool MousePressed;
		internal Point FirstLocation = Point.Empty;
		internal Point MouseLocation = Point.Empty;
		private TreeNode clickNode;			//当前按下的节点
		private TreeNode mouseOverNode;		//当前鼠标悬停的节点
		/// <summary>
		/// treeViewHotNode holds the previous hover node, so OnMouseMove can repaint the row being
		/// left.
		/// </summary>
		private TreeNode treeViewHotNode;	//当前热跟踪的节点
		private Cursor currentCursor;		//当前使用的光标
		/// <summary>
		/// lastNode and currentNode suppress repeated NodeMouseHover events for the same node.
		/// </summary>
		private TreeNode lastNode;			//上次引发悬停事件的节点
		private TreeNode currentNode;		//当前悬停事件的节点

		/// <summary>
		/// 引发 <see cref="System.Windows.Forms.Control.MouseDown"/> 事件。
		/// </summary>
		protected override void OnMouseDown(MouseEventArgs e)
		{
			// The base call comes first so MouseDown subscribers run even before the first paint.
			base.OnMouseDown(e);
			if (this.allowPaint == 0)
				return;

			if (e.Button == MouseButtons.Left)
			{
				//设置按下状态
				this.FirstLocation = new Point(e.X, e.Y);
				this.MousePressed = true;
				this.MouseRawClicks = e.Clicks;
				// The node under the press point becomes the pressed node; its row is repainted in
				// pressed colours and, with MousePressed set, SetCursor picks the pressed cursor.
				this.clickNode = this.GetNodeAt(new Point(e.X, e.Y));
				if (this.clickNode != null)
				{
					this.InvalidateNode(this.clickNode);

					this.SetCursor(true);
				}
			}
		}

		/// <summary>
		/// 引发 <see cref="System.Windows.Forms.Control.MouseMove"/> 事件。
		/// </summary>
		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (this.allowPaint == 0)
				return;

			this.MouseLocation = new Point(e.X, e.Y);
			// Hover is tracked only when no button is held, so dragging does not move the
			// highlight.
			if (e.Button == MouseButtons.None)
			{
				//检查热跟踪节点是否改变
				TreeNode theOldHotNode = this.treeViewHotNode;
				this.mouseOverNode = this.GetNodeAt(this.MouseLocation);
				// Repaints happen only when the hovered node changes: the new row is redrawn
				// hovered, and the old one is redrawn normal.
				if (this.mouseOverNode != this.treeViewHotNode)
				{
					if (this.mouseOverNode != null)
					{
						this.InvalidateNode(this.mouseOverNode);

						this.SetCursor(true);
					}

					if (theOldHotNode != null)
						this.InvalidateNode(theOldHotNode);

					this.treeViewHotNode = this.mouseOverNode;
				}
			}
		}

		/// <summary>
		/// 引发 <see cref="System.Windows.Forms.Control.MouseUp"/> 事件。
		/// </summary>
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (this.allowPaint == 0)
				return;

			Point uppt = new Point(e.X, e.Y);
			if (e.Button == MouseButtons.Left)
			{
				//清除按下状态
				this.MousePressed = false;

				//检查返回状态的节点是否和相同则作为完全点击处理
				this.clickNode = this.GetNodeAt(this.FirstLocation);
				TreeNode node = this.GetNodeAt(uppt);
				// Press and release on the same node count as a click; both being null means
				// nothing happens.
				if (node == this.clickNode)
				{
					if (node != null)
					{
						//1.设置选定节点为该节点
						this.SelectedNode = node;

						//2.检查鼠标点击位置是否在是否表示已选的矩形内
						Rectangle ckRect = Rectangle.Empty;
						Rectangle rt = Rectangle.Empty, imgRt = Rectangle.Empty, txtRt = Rectangle.Empty;       //各个区域
						// The check box test uses the press point, so a press on the box that ends
						// elsewhere on the row only repaints. Toggling Checked raises AfterCheck
						// and may cascade.
						this.CalcNodeRects(node, ref rt, ref ckRect, ref imgRt, ref txtRt);
						if (!ckRect.IsEmpty && ckRect.Contains(this.FirstLocation))
						{
							//2.1在表示选定的选择框内
							if (ckRect.Contains(uppt))
							{
								//2.1.1结束点在选择框内改变选中状态
								node.Checked = !node.Checked;
							}
							else
							{
								//2.1.2结束点不在选择框内只需要重绘该区域
								this.InvalidateNode(this.clickNode);
							}
						}
						else if (node.Nodes.Count > 0) //不是复选框
						{
							//3.检查节点的孩子节点个数
							//3.1不为0则完全折叠或展开
							if (node.IsExpanded)
							{
								// Collapse and Expand go through OnBeforeCollapse/OnBeforeExpand,
								// which cancel them when this release ends a double click.
								node.Collapse();
							}
							else
							{
								node.Expand();
							}
						}
						else
						{
							//3.2为0则重绘该节点
							this.InvalidateNode(this.clickNode);
						}
					}
				}
				else
				{
					//如果返回状态的节点和按下时的节点不同则无效这两个节点避免重绘当前节点区域
					if (node != null)
					{
						// On different nodes, the release node becomes the hover node and both
						// rows are repainted.
						this.mouseOverNode = node;
						this.InvalidateNode(this.mouseOverNode);
					}
					if (this.clickNode != null)
						this.InvalidateNode(this.clickNode);
				}

				//恢复光标
				this.SetCursor(node != null);

				//清空按下状态节点
				this.clickNode = null;
			}

			//清除
			this.FirstLocation = Point.Empty;
		}

		/// <summary>
		/// 引发 <see cref="System.Windows.Forms.Control.MouseHover"/> 事件。
		/// </summary>
		protected override void OnMouseHover(EventArgs e)
		{
			// NodeMouseHover is raised only when the node under the cursor differs from the last
			// one reported.
			Point pt = this.PointToClient(Control.MousePosition);
			this.currentNode = this.GetNodeAt(pt);
			if (this.currentNode != this.lastNode)
			{
				this.lastNode = this.currentNode;
				if (this.currentNode != null)
				{
					this.OnNodeMouseHover(new TreeNodeMouseHoverEventArgs(this.currentNode));
				}
			}
		}

		/// <summary>
		/// 引发 <see cref="System.Windows.Forms.Control.MouseLeave"/> 事件。
		/// </summary>
		protected override void OnMouseLeave(EventArgs e)
		{
			// On leave, pressed and hover state is cleared and the affected rows are repainted
			// normal.
			base.OnMouseLeave(e);
			if (this.allowPaint == 0)
				return;

			//使鼠标离开控件的节点恢复常态
			//1.复位按下和返回状态
			if (this.MousePressed)
			{
				this.MousePressed = false;
				this.MouseLocation = Point.Empty;
			}
			TreeNode node = this.clickNode;
			if (node != null)
			{
				this.clickNode = null;
				this.InvalidateNode(node);
			}

			node = this.mouseOverNode;
			if (node != null)
			{
				this.mouseOverNode = null;
				this.InvalidateNode(node);
			}

			node = this.treeViewHotNode;
			if (node != null)
			{
				this.treeViewHotNode = null;
				this.InvalidateNode(node);
			}

			this.SetCursor(false);

			// Resetting lastNode lets re-entering the same node raise NodeMouseHover again.
			this.lastNode = null;
			this.currentNode = null;
		}

		/// <summary>
		/// Does nothing when both cursors are Default. Otherwise the control's cursor at the first
		/// call is cached in currentCursor and restored whenever neither the pressed nor the hover
		/// cursor applies.
		/// </summary>
		internal void SetCursor(bool inRect)
		{
			//设置光标
			if (this.CursorHover != Cursors.Default || this.CursorPressed != Cursors.Default)
			{
				if (this.currentCursor == null)
					this.currentCursor = this.Cursor;

				if (this.CursorPressed != Cursors.Default && this.MousePressed)
				{
					this.Cursor = this.CursorPressed;
				}
				else if (this.CursorHover != Cursors.Default)
				{
					if (inRect)
					{
						this.Cursor = this.CursorHover;
						return;
					}
					this.Cursor = this.currentCursor;
				}
				else
					this.Cursor = this.currentCursor;
			}
		}
		#endregion

		/// <summary>
		/// 引发 <see cref="TreeView.BeforeCollapse"/> 事件。
		/// </summary>
		protected override void OnBeforeCollapse(TreeViewCancelEventArgs e)
		{
			//允许排除双击
			if (e.Node == null)
				return;
			// A double click cancels the collapse. Example: the first click (Clicks 1) expands on
			// release; the second press has Clicks 2, so the Collapse on its release is cancelled
			// and the node stays expanded.
			if (this.MouseRawClicks > 1)
			{
				e.Cancel = true;
			}
			base.OnBeforeCollapse(e);
		}

		/// <summary>
		/// 引发 <see cref="TreeView.BeforeExpand"/> 事件。
		/// </summary>
		protected override void OnBeforeExpand(TreeViewCancelEventArgs e)
		{
			//允许排除双击
			if (e.Node == null)
				return;
			// The same double-click rule applies to expanding.
			if (this.MouseRawClicks > 1)
				e.Cancel = true;
			base.OnBeforeExpand(e);
		}

		/// <summary>
		/// Set during a cascade so the AfterCheck events raised by the cascade's own Checked
		/// assignments return at once instead of cascading again.
		/// </summary>
		private bool isCascadeChecking;
		/// <summary>
		/// 引发 <see cref="TreeView.AfterCheck"/> 事件。
		/// </summary>
		protected override void OnAfterCheck(TreeViewEventArgs e)
		{
			// Subscribers see every check change, including those made by the cascade, before the
			// guard returns.
			base.OnAfterCheck(e);

			if (this.isCascadeChecking)
				return;

			if (this.IsAutoChecked)
			{
				this.isCascadeChecking = true;

				if (e.Node.Checked)
				{
					//向下级联同步选中所有子节点，向上级联并检查是否同步选中父节点
					this.CheckCheckedParent(e.Node);
				}
				else
				{
					//向下级联同步取消选中所有子节点，向上级联并检查是否同步取消选中父节点
					this.CheckCancelCheckedParent(e.Node);
				}

				this.isCascadeChecking = false;
			}
		}

		/// <summary>
		/// 设置选中节点，考虑到其下级节点及其上级节点的情况。
		/// </summary>
		private void CheckCheckedParent(TreeNode parent)
		{
			//1.所有下级节点
			this.CheckNode(parent, true);

			//2.所有上级节点
			bool allChked = true;//是否同级节点全被选中
			// Walks up from the changed node, checking an ancestor only when all its children are
			// checked, and stops at the first ancestor with an unchecked child. Example: A has B
			// and C, C is checked; checking B checks A.
			for (TreeNode p = parent.Parent; p != null; p = p.Parent)
			{
				//检查同级节点是否全为选中状态
				allChked = true;
				foreach (TreeNode node in p.Nodes)
				{
					if (node.Checked == false)//检查是否被选中
					{
						allChked = false;
						break;
					}
				}

				if (allChked == false)
					break;

				p.Checked = true;//上级父节点作为选中状态
			}
		}

		/// <summary>
		/// 代码设置取消节点选中，考虑到其下级节点及其上级节点的情况。
		/// </summary>
		private void CheckCancelCheckedParent(TreeNode parent)
		{
			//1.所有下级节点
			this.CheckNode(parent, false);

			//2.所有上级节点
			bool allChked = true;//是否同级节点全未被选中
			// An ancestor is unchecked only when none of its children are checked. Example: A has
			// B and C, all checked; unchecking B leaves C checked, so the loop stops and A stays
			// checked.
			for (TreeNode p = parent.Parent; p != null; p = p.Parent)
			{
				//检查同级节点是否全为未选中状态
				allChked = true;
				foreach (TreeNode node in p.Nodes)
				{
					if (node.Checked == true)//检查是否被选中
					{
						allChked = false;
						break;
					}
				}

				if (allChked == false)
					break;

				p.Checked = false;
			}
		}

		/// <summary>
		/// Recursive depth-first assignment to every descendant; each assignment raises AfterCheck,
		/// which returns early because isCascadeChecking is set.
		/// </summary>
		private void CheckNode(TreeNode parent, bool check)
		{
			foreach (TreeNode node in parent.Nodes)
			{
				node.Checked = check;

				this.CheckNode(node, check);
			}
		}
	}
}

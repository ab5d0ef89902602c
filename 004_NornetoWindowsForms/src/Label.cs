/*
 * Draws a Windows Forms label entirely by hand: a background in one color or a two-color gradient,
 * an optional border on chosen sides or along a rounded or shaped outline, and aligned, offset,
 * formatted text that changes color on hover. Property setters store their value and call
 * ExcViewUpdateOnly, which either just invalidates or first calls RefreshWork to rebuild the
 * cached text rectangle and outline paths. The shared paintStage counter keeps the control inert
 * until the first paint: before then setters only store values and mouse handlers return at once.
 * The first OnPaintBackground or PaintControl raises the counter and builds the geometry.
 * Painting, text clipping, borders and hit testing all go through GetClientPath, so they follow
 * the same outline.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 标签
	/// </summary>
	public class Label : System.Windows.Forms.Label, IPaintControl
	{
		private ControlShapeStyle shapeStyle;
		private BackgroundPaintStyle backgroundPaintStyle;
		private Color backColor1;
		private Color backColor2;
		private Color foreColorHover;
		private Single linearGradientAngle;
		private Int32 textOffsetX;
		private Int32 textOffsetY;
		private Int32 borderRadius;
		private BorderCornerMode borderCornerMode;
		private Int32 borderWidth;
		private Color borderColor;
		private BorderLayout borderLayout;
		private Boolean textAreaIncludeBorder;
		private TextFormat textFormat;
		/// <summary>
		/// Paint lifecycle counter: 0 until the first paint, 1 once geometry has been built, and 2
		/// after the first PaintControl call with isPaintSelf; from 2 on, each such call also runs
		/// PublicFuntion.PaintTransparentToTop.
		/// </summary>
		private Int32 paintStage;
		/// <summary>
		/// Outline built from ShapeStyle by RefreshWork or assigned through ClientPath; when
		/// present it takes priority over cornerPath for painting and hit testing.
		/// </summary>
		private GraphicsPath clientPath;
		/// <summary>
		/// Rectangle or rounded outline rebuilt on every RefreshWork and used whenever clientPath
		/// is null.
		/// </summary>
		private GraphicsPath cornerPath;
		/// <summary>
		/// Area the text is drawn into, computed by RefreshWork from ClientRectangle minus border
		/// widths and text offsets; while it is still empty, PaintText draws nothing.
		/// </summary>
		private RectangleF textRectangle;
		private Blend blend1;
		private Blend blend2;
		/// <summary>
		/// Re-entrancy guard for ExcViewUpdate: any update requested while one is in progress
		/// returns at once.
		/// </summary>
		private Boolean isUpdating;
		/// <summary>
		/// Set by BeginUpdate and cleared by EndUpdate; being internal, other code in the assembly
		/// can also set it directly.
		/// </summary>
		internal Boolean isUpdateSuspended;
		/// <summary>
		/// Set on a left press inside the outline and cleared on left release.
		/// </summary>
		private Boolean isMouseDown;
		private Point mouseDownPoint;
		private Point mouseMovePoint;
		/// <summary>
		/// Cursor captured the first time MouseState changes while CursorHover is not Default, and
		/// put back whenever the state leaves Hover and Pressed.
		/// </summary>
		private Cursor normalCursor;
		private ShowStates mouseState;
		private Cursor cursorHover;

		/// <summary>
		/// 在派生类中重写时，获取或设置控件的背景色
		/// </summary>
		[Description("获取或设置控件的背景色。")]
		[Browsable(false)]
		[Category("Norneto")]
		[DefaultValue(typeof(Color), "Transparent")]
		public override Color BackColor
		{
			// The getter always reports Transparent, whatever was assigned, while the setter still
			// hands the value to the base label; the fill color comes from BackColor1 and
			// BackColor2 instead.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return Color.Transparent;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				base.BackColor = value;
			}
		}
		/// <summary>
		/// 获取或设置控件的前景色。
		/// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件的前景色。")]
		[DefaultValue(typeof(Color), "ControlText")]
		public override Color ForeColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.ForeColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (base.ForeColor != value)
				{
					base.ForeColor = value;
				}
			}
		}
		/// <summary>
		/// 获取或设置标签中文本的对齐方式。
		/// </summary>
		[Category("Norneto")]
		[Description("获取或设置标签中文本的对齐方式。")]
		[DefaultValue(ContentAlignment.TopLeft)]
		public override ContentAlignment TextAlign
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return base.TextAlign;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (base.TextAlign != value)
				{
					base.TextAlign = value;
					// Alignment decides where text offsets are applied in RefreshWork, so geometry
					// is rebuilt, not just repainted.
					ExcViewUpdateOnly(nameof(TextAlign), true);
				}
			}
		}
		/// <summary>
		/// 自动调整大小 value 值: false 控件不应根据其内容而调整大小;true - 控件应调整大小，使其正好能容纳它的内容
		/// </summary>
		[Browsable(false)]
		[DefaultValue(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
		public override bool AutoSize
		{
			// AutoSize always reads false and the setter can only write false to the base, so the
			// label keeps the size it is given.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return false;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (base.AutoSize != value)
				{
					base.AutoSize = false;
				}
			}
		}
		/// <summary>
		/// 默认构造函数
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public Label()
			: base()
		{
			backColor1 = Color.Transparent;
			backColor2 = Color.Transparent;
			foreColorHover = SystemColors.ControlText;
			borderCornerMode = BorderCornerMode.All;
			borderColor = Color.DarkGray;
			textFormat = TextFormat.SingleLine;
			// UserPaint with AllPaintingInWmPaint routes all drawing through the paint overrides
			// here, the double-buffer flags draw off-screen first, and
			// SupportsTransparentBackColor must be on before the Transparent BackColor below is
			// accepted.
			SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
			textRectangle = RectangleF.Empty;
			// Gradient blend for LinearGradient1: each factor is the share of BackColor2 at the
			// matching position, rising from 20% at the start to all BackColor2 at the end.
			Blend Blend1 = new Blend();
			Blend1.Positions = new float[5] { 0, 0.25F, 0.5F, 0.75F, 1 };
			Blend1.Factors = new float[5] { 0.2F, 0.4F, 0.6F, 0.8F, 1 };
			blend1 = Blend1;
			// Gradient blend for LinearGradient2: all BackColor2 at both edges, dipping to an even
			// mix at the center, so the band is symmetric.
			Blend Blend2 = new Blend();
			Blend2.Positions = new float[5] { 0, 0.25F, 0.5F, 0.75F, 1 };
			Blend2.Factors = new float[5] { 1, 0.7F, 0.5F, 0.7F, 1 };
			blend2 = Blend2;
			this.BackColor = Color.Transparent;
			cursorHover = Cursors.Default;
		}
		/// <summary>
		/// 在派生类中重写时，释放非托管资源，还可以释放托管资源。
		/// </summary>
		/// <param name="disposing">如果要释放托管资源和非托管资源，则为 true；如果仅释放非托管资源，则为 false。</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void Dispose(Boolean disposing)
		{
			// Both cached paths are released and nulled so no later call reaches a disposed path.
			if (disposing)
			{
				if (clientPath != null)
				{
					clientPath.Dispose();
					clientPath = null;
				}
				if (cornerPath != null)
				{
					cornerPath.Dispose();
					cornerPath = null;
				}
			}
			base.Dispose(disposing);
		}
		/// <summary>
		/// 绘制控件
		/// </summary>
		/// <param name="isPaintSelf">指示控件是否绘制自身(Transparent颜色的背景)</param>
		/// <param name="e"></param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void PaintControl(Boolean isPaintSelf, PaintEventArgs e)
		{
			var g = e.Graphics;
			try
			{
				// The increment must come before RefreshWork, which returns at once while
				// paintStage is 0.
				if (paintStage == 0)
				{
					paintStage++;
					RefreshWork();
				}
				this.PaintBackground(g);
				// When the text area includes the border, text is drawn after the border and sits
				// on top of it; otherwise the border is drawn over the text.
				if (this.TextAreaIncludeBorder)
				{
					PaintBorder(g);
					this.PaintText(g);
				}
				else
				{
					this.PaintText(g);
					PaintBorder(g);
				}
				// The first self-paint only advances paintStage from 1 to 2; each later one also
				// calls PublicFuntion.PaintTransparentToTop.
				if (isPaintSelf && paintStage >= 1)
				{
					if (paintStage == 1)
					{
						paintStage++;
					}
					else
					{
						PublicFuntion.PaintTransparentToTop(this);
					}
				}
			}
			catch (Exception msg)
			{
				// Any painting failure is handed to Renderer.Exception with the same Graphics
				// instead of propagating out of the paint handler.
				Renderer.Exception(g, msg, this.BackColor);
			}
		}
		/// <summary>
		/// 绘制自身及子控件
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaint(PaintEventArgs e)
		{
			// Passes isPaintSelf as true; a caller passing false gets the same drawing without the
			// PaintTransparentToTop step.
			this.PaintControl(true, e);
		}
		/// <summary>
		/// 绘制背景
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnPaintBackground(PaintEventArgs pevent)
		{
			// Geometry is built here too because background painting runs before OnPaint;
			// whichever runs first raises paintStage.
			base.OnPaintBackground(pevent);
			if (paintStage == 0)
			{
				paintStage++;
				RefreshWork();
			}
			// The transparent backdrop is clipped to the outline, so nothing lands outside a
			// rounded or shaped path; the earlier clip bounds are put back afterwards.
			var oldClip = pevent.Graphics.ClipBounds;
			pevent.Graphics.SetClip(this.GetClientPath());
			PublicFuntion.PaintTransparentFromBottom(this, pevent);
			pevent.Graphics.SetClip(oldClip);
		}

		#region "属性 - 客户区"

		/// <summary>
		/// 获取或设置控件形状。
		/// </summary>
		[Description("获取或设置控件形状。")]
		[Category("Norneto")]
		[DefaultValue(ControlShapeStyle.None)]
		public ControlShapeStyle ShapeStyle
		{
			// Switching to None disposes the generated clientPath so GetClientPath falls back to
			// cornerPath; any other shape is built into clientPath by the refresh that follows.
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return shapeStyle;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (shapeStyle != value)
				{
					if (value == ControlShapeStyle.None && clientPath != null)
					{
						clientPath.Dispose();
						clientPath = null;
					}
					shapeStyle = value;
					ExcViewUpdateOnly(nameof(ShapeStyle), true);
				}
			}
		}
		/// <summary>
		/// An assigned path drives fill, clipping, border and hit testing, and sends RefreshWork
		/// down its path-based branch; when ShapeStyle is not None, that refresh replaces the
		/// assigned path with a generated one.
		/// </summary>
		[Category("Norneto")]
		[Description("获取或设置控件工作区的路径。")]
		[DefaultValue(null)]
		[Browsable(false)]
		public GraphicsPath ClientPath
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return clientPath;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (clientPath != value)
				{
					clientPath = value;
					ExcViewUpdateOnly(nameof(ClientPath), true);
				}
			}
		}
		#endregion
		/// <summary>
		/// 获取形状
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		[SpecialName]
		private GraphicsPath GetClientPath()
		{
			// Priority is clientPath, then cornerPath from RefreshWork, then
			// Renderer.GraphicsPathEmpty before any geometry exists.
			if (this.clientPath != null)
			{
				return this.clientPath;
			}
			if (this.cornerPath != null)
			{
				return this.cornerPath;
			}
			return Renderer.GraphicsPathEmpty;
		}
		#region "方法 - 设置更新"
		/// <summary>
		/// 执行控件视图更新
		/// </summary>
		/// <param name="updateType">更新类型(TextAlign,...)</param>
		/// <param name="isResetWork">是否调用重置控件初始化</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void ExcViewUpdateOnly(String updateType, Boolean isResetWork)
		{
			// Passes Rectangle.Empty, which makes ExcViewUpdate invalidate the whole control.
			ExcViewUpdate(updateType, Rectangle.Empty, isResetWork);
		}
		/// <summary>
		/// 执行控件视图更新
		/// </summary>
		/// <param name="updateType">更新类型(TextAlign,...)</param>
		/// <param name="updateRect"></param>
		/// <param name="isResetWork">是否调用重置控件初始化</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		internal void ExcViewUpdate(String updateType, Rectangle updateRect, Boolean isResetWork)
		{
			// Each guard drops the request outright: before the first paint, during a nested call,
			// while suspended by BeginUpdate, or when the control has no area. Dropped requests
			// are not queued; a later full reset, such as the first paint or EndUpdate, covers
			// them.
			if (paintStage == 0)
			{
				return;
			}
			if (isUpdating)
			{
				return;
			}
			if (isUpdateSuspended)
			{
				return;
			}
			if (this.ClientRectangle.IsEmpty)
			{
				return;
			}
			// Set before refreshing and invalidating so any update requested meanwhile returns
			// early.
			isUpdating = true;
			if (String.IsNullOrEmpty(updateType))
			{
				updateType = "";
			}
			if (isResetWork)
			{
				RefreshWork();
			}
			// A geometry reset can move text and outline anywhere, so it always repaints the whole
			// control; only a plain repaint with a given rectangle invalidates just that area,
			// without child controls.
			if (updateRect == Rectangle.Empty || isResetWork)
			{
				this.Invalidate();
			}
			else
			{
				this.Invalidate(updateRect, false);
			}
			isUpdating = false;
		}
		/// <summary>
		/// 开始更新
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void BeginUpdate()
		{
			// A single flag, not a counter: nested Begin/End pairs are not tracked, and the first
			// EndUpdate resumes updates.
			isUpdateSuspended = true;
		}
		/// <summary>
		/// 结束更新
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void EndUpdate()
		{
			// The flag is cleared before the call because ExcViewUpdate returns while it is set;
			// the call then forces a full geometry rebuild and repaint.
			this.isUpdateSuspended = false;
			this.ExcViewUpdateOnly(nameof(BeginUpdate), true);
		}
		/// <summary>
		/// 重置控件初始化
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void RefreshWork()
		{
			// Two layouts: with square corners and no assigned or shaped path, borders are per
			// side and the text rectangle shrinks only on the sides in BorderLayout; otherwise the
			// border follows a path and all four sides shrink equally.
			if (paintStage == 0)
			{
				return;
			}
			if (this.BorderRadius == 0 && clientPath == null)
			{
				int borderLeft = 0, borderRight = 0, borderTop = 0, borderBottom = 0;
				if (!this.TextAreaIncludeBorder)
				{
					if (this.BorderLayout.HasFlag(BorderLayout.Left))
					{
						borderLeft = BorderWidth;
					}
					if (this.BorderLayout.HasFlag(BorderLayout.Right))
					{
						borderRight = BorderWidth;
					}
					if (this.BorderLayout.HasFlag(BorderLayout.Top))
					{
						borderTop = BorderWidth;
					}
					if (this.BorderLayout.HasFlag(BorderLayout.Bottom))
					{
						borderBottom = BorderWidth;
					}
				}
				// Example: ClientRectangle 0,0,100,30, BorderWidth 2, BorderLayout Left and
				// Bottom, border excluded from the text area: left 2 and bottom 2 give
				// (2,0,98,28).
				this.textRectangle = new RectangleF(this.ClientRectangle.Left + borderLeft, this.ClientRectangle.Top + borderTop, this.ClientRectangle.Width - borderLeft - borderRight, this.ClientRectangle.Height - borderTop - borderBottom);
				// Offsets move the near edges inward for left, top or center alignment and shrink
				// the size for every alignment, so right or bottom aligned text moves away from
				// the far edge by the offset. Continuing the example with TopLeft and offsets 5,3
				// gives (7,3,93,25).
				switch (this.TextAlign)
				{
					case ContentAlignment.TopLeft:
					case ContentAlignment.TopCenter:
					case ContentAlignment.MiddleLeft:
					case ContentAlignment.MiddleCenter:
						{
							this.textRectangle = new RectangleF(this.textRectangle.Left + TextOffsetX, this.textRectangle.Top + TextOffsetY, this.textRectangle.Width - TextOffsetX, this.textRectangle.Height - TextOffsetY);
							break;
						}
					case ContentAlignment.TopRight:
					case ContentAlignment.MiddleRight:
						{
							this.textRectangle = new RectangleF(this.textRectangle.Left, this.textRectangle.Top + TextOffsetY, this.textRectangle.Width - TextOffsetX, this.textRectangle.Height - TextOffsetY);
							break;
						}
					case ContentAlignment.BottomLeft:
					case ContentAlignment.BottomCenter:
						{
							this.textRectangle = new RectangleF(this.textRectangle.Left + TextOffsetX, this.textRectangle.Top, this.textRectangle.Width - TextOffsetX, this.textRectangle.Height - TextOffsetY);
							break;
						}
					case ContentAlignment.BottomRight:
						{
							this.textRectangle = new RectangleF(this.textRectangle.Left, this.textRectangle.Top, this.textRectangle.Width - TextOffsetX, this.textRectangle.Height - TextOffsetY);
							break;
						}
				}
				// With radius 0 and BorderCornerMode.None the path is built from the full
				// ClientRectangle with no inset.
				this.cornerPath = Renderer.CreateCornerPath(this.ClientRectangle, this.BorderRadius, BorderCornerMode.None);
			}
			else
			{
				// Example: 100x30, BorderWidth 4, zero offsets, border excluded gives a text
				// rectangle of (4,4,92,22); in this branch offsets move the left and top edges
				// whatever TextAlign is.
				int offset = this.TextAreaIncludeBorder ? 0 : BorderWidth;
				this.textRectangle = new RectangleF(this.ClientRectangle.Left + offset + TextOffsetX, this.ClientRectangle.Top + offset + TextOffsetY, this.ClientRectangle.Width - 2 * offset - TextOffsetX, this.ClientRectangle.Height - 2 * offset - TextOffsetY);
				RectangleF rect = this.ClientRectangle;
				// Insets the outline by half the border width on each side: width 4 on 100x30
				// gives (2,2,96,26), and the trim below makes it 95 by 25.
				if (BorderWidth > 1)
				{
					rect.X += BorderWidth / 2f;
					rect.Y += BorderWidth / 2f;
					rect.Width -= BorderWidth;
					rect.Height -= BorderWidth;
				}
				//在控件最后给点空间绘制到背景靠后面而不被挡住的边。  
				rect.Width -= 1;
				rect.Height -= 1;
				this.cornerPath = Renderer.CreateCornerPath(rect, this.BorderRadius, this.BorderCornerMode);
			}
			// A shape replaces clientPath on every refresh; because clientPath is then non-null,
			// later refreshes take the path-based branch above.
			if (shapeStyle != ControlShapeStyle.None)
			{
				Rectangle rect = this.ClientRectangle;
				if (this.BorderWidth > 1)
				{
					// Here the half-width inset is truncated to whole pixels: width 3 moves the
					// origin by 1 and shrinks the size by 3.
					rect.X += (int)(this.BorderWidth / 2f);
					rect.Y += (int)(this.BorderWidth / 2f);
					rect.Width -= this.BorderWidth;
					rect.Height -= this.BorderWidth;
				}
				//在控件最后给点空间绘制到背景靠后面而不被挡住的边。
				rect.Width -= 1;
				rect.Height -= 1;
				this.clientPath = PublicFuntion.GetShapePath(rect, shapeStyle);
			}
		}
		#endregion
		#region "方法 - 绘制"
		/// <summary>
		/// 绘制背景
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void PaintBackground(Graphics g)
		{
			// Anti-aliasing is turned on only for curved outlines without a border, or for a
			// custom path, and the caller's mode is put back with the same test afterwards.
			var smoothingMode = g.SmoothingMode;
			if (BorderWidth == 0 && BorderRadius > 0 || clientPath != null)
			{
				g.SmoothingMode = SmoothingMode.AntiAlias;
			}
			// A value matching none of these three cases leaves the background unfilled.
			switch (BackgroundPaintStyle)
			{
				case BackgroundPaintStyle.SingleColor:
					{
						g.FillPath(Renderer.GetBrush(BackColor1), GetClientPath());
						break;
					}
				case BackgroundPaintStyle.LinearGradient1:
					{
						// The gradient spans ClientRectangle at LinearGradientAngle but is only
						// filled inside the outline path.
						using (var brush = new LinearGradientBrush(this.ClientRectangle, BackColor1, BackColor2, LinearGradientAngle))
						{
							brush.Blend = blend1;
							g.FillPath(brush, GetClientPath());
						}
						break;
					}
				case BackgroundPaintStyle.LinearGradient2:
					{
						using (var brush = new LinearGradientBrush(this.ClientRectangle, BackColor1, BackColor2, LinearGradientAngle))
						{
							brush.Blend = blend2;
							g.FillPath(brush, GetClientPath());
						}
						break;
					}
			}
			if (BorderWidth == 0 && BorderRadius > 0 || clientPath != null)
			{
				g.SmoothingMode = smoothingMode;
			}
		}
		/// <summary>
		/// 绘制文本
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void PaintText(Graphics g)
		{
			// Nothing is drawn for empty text or when borders and offsets leave no positive area,
			// such as a TextOffsetX at least as large as the text rectangle width.
			if (String.IsNullOrEmpty(this.Text) || this.textRectangle.Width <= 0 || this.textRectangle.Height <= 0)
			{
				return;
			}
			// Text is clipped to the outline so it cannot spill past rounded corners or a shape;
			// the previous clip bounds are restored at the end.
			var clip = g.ClipBounds;
			g.SetClip(this.GetClientPath());
			using (StringFormat format = new StringFormat())
			{
				// LineAlignment is vertical and Alignment horizontal: Top, Middle and Bottom map
				// to Near, Center and Far, and Left, Center and Right map the same way.
				switch (TextAlign)
				{
					case ContentAlignment.TopLeft:
						{
							format.LineAlignment = StringAlignment.Near;
							format.Alignment = StringAlignment.Near;
							break;
						}
					case ContentAlignment.TopCenter:
						{
							format.LineAlignment = StringAlignment.Near;
							format.Alignment = StringAlignment.Center;
							break;
						}
					case ContentAlignment.TopRight:
						{
							format.LineAlignment = StringAlignment.Near;
							format.Alignment = StringAlignment.Far;
							break;
						}
					case ContentAlignment.MiddleLeft:
						{
							format.LineAlignment = StringAlignment.Center;
							format.Alignment = StringAlignment.Near;
							break;
						}
					case ContentAlignment.MiddleCenter:
						{
							format.LineAlignment = StringAlignment.Center;
							format.Alignment = StringAlignment.Center;
							break;
						}
					case ContentAlignment.MiddleRight:
						{
							format.LineAlignment = StringAlignment.Center;
							format.Alignment = StringAlignment.Far;
							break;
						}
					case ContentAlignment.BottomLeft:
						{
							format.LineAlignment = StringAlignment.Far;
							format.Alignment = StringAlignment.Near;
							break;
						}
					case ContentAlignment.BottomCenter:
						{
							format.LineAlignment = StringAlignment.Far;
							format.Alignment = StringAlignment.Center;
							break;
						}
					case ContentAlignment.BottomRight:
						{
							format.LineAlignment = StringAlignment.Far;
							format.Alignment = StringAlignment.Far;
							break;
						}
				}
				// The checks combine: SingleLineEllipsis gets both NoWrap and word-ellipsis
				// trimming, MultilineEllipsis only trimming, and DirectionVertical adds vertical
				// layout to any flags already set.
				if (TextFormat == TextFormat.SingleLine || TextFormat == TextFormat.SingleLineEllipsis)
				{
					format.FormatFlags = StringFormatFlags.NoWrap;
				}
				if (TextFormat == TextFormat.SingleLineEllipsis || TextFormat == TextFormat.MultilineEllipsis)
				{
					format.Trimming = StringTrimming.EllipsisWord;
				}
				if (TextFormat == TextFormat.DirectionVertical)
				{
					format.FormatFlags = format.FormatFlags | StringFormatFlags.DirectionVertical;
				}
				// The hover color is chosen from MouseState, which the mouse handlers keep
				// current.
				Brush brushColor = Renderer.GetBrush(this.MouseState == ShowStates.Hover ? this.ForeColorHover : this.ForeColor);
				Renderer.DrawString(g, this.textRectangle, this.Text, this.Font, brushColor, format);
			}
			g.SetClip(clip);
		}
		/// <summary>
		/// 绘制边框
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		private void PaintBorder(Graphics g)
		{
			// Nothing is drawn with width 0, or when the corners are square, there is no custom
			// shape and no side is chosen.
			// A radius or custom shape draws the full outline along the path whatever BorderLayout
			// says.
			if (BorderWidth == 0 || BorderRadius == 0 && BorderLayout == BorderLayout.None && clientPath == null)
			{
				//无边框宽度 或者 角度半径为0 且无指定边框位置 
				return;
			}
			// With a radius or a path the whole outline is stroked by Renderer.DrawBorder, and
			// BorderLayout has no effect.
			if (BorderRadius > 0 || clientPath != null)
			{
				///有指定路径或角度半径
				Renderer.DrawBorder(g, GetClientPath(), BorderColor, BorderWidth);
			}
			else
			{
				// Each chosen side is a filled strip BorderWidth thick inside ClientRectangle, and
				// strips overlap where two sides meet; for 100x30 with width 2 the right strip is
				// (98,0,2,30).
				Rectangle rect = ClientRectangle;
				if (BorderLayout.HasFlag(BorderLayout.Left))//绘制左边边框
				{
					var rectBorder = new Rectangle(rect.Left, rect.Top, BorderWidth, rect.Height);
					Renderer.FillRectangle(g, rectBorder, BorderColor);
				}
				if (BorderLayout.HasFlag(BorderLayout.Right))//绘制右边边框
				{
					var rectBorder = new Rectangle(rect.Right - BorderWidth, rect.Top, BorderWidth, rect.Height);
					Renderer.FillRectangle(g, rectBorder, BorderColor);
				}
				if (BorderLayout.HasFlag(BorderLayout.Top))//绘制上边边框
				{
					var rectBorder = new Rectangle(rect.Left, rect.Top, rect.Width, BorderWidth);
					Renderer.FillRectangle(g, rectBorder, BorderColor);
				}
				if (BorderLayout.HasFlag(BorderLayout.Bottom))//绘制下边边框
				{
					var rectBorder = new Rectangle(rect.Left, rect.Bottom - BorderWidth, rect.Width, BorderWidth);
					Renderer.FillRectangle(g, rectBorder, BorderColor);
				}
			}
		}
		#endregion
		#region "属性 - 背景色"

		/// <summary>
		/// 获取或设置控件背景绘制方式。
		/// </summary>
		[Description("获取或设置控件背景绘制方式。")]
		[Category("Norneto")]
		[DefaultValue(BackgroundPaintStyle.SingleColor)]
		public BackgroundPaintStyle BackgroundPaintStyle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return backgroundPaintStyle;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (backgroundPaintStyle != value)
				{
					backgroundPaintStyle = value;
					// Style and color changes do not move text or outlines, so these setters
					// repaint without rebuilding geometry.
					ExcViewUpdateOnly("BackgroundPaintStyle", false);
				}
			}
		}
		/// <summary>
		/// 获取或设置背景色(当背景色是渐变效果时为渐变开始色)。
		/// </summary>
		[Description("获取或设置背景色(当背景色是渐变效果时为渐变开始色)。")]
		[Category("Norneto")]
		[DefaultValue(typeof(Color), "Transparent")]
		public Color BackColor1
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return backColor1;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (!backColor1.Equals(value))
				{
					backColor1 = value;
					ExcViewUpdateOnly("BackColor1", false);
				}
			}
		}
		/// <summary>
		/// 获取或设置背景色(当背景色是渐变效果时为渐变结束色)。
		/// </summary>
		[Description("获取或设置背景色(当背景色是渐变效果时为渐变结束色)。")]
		[Category("Norneto")]
		[DefaultValue(typeof(Color), "Transparent")]
		public Color BackColor2
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return backColor2;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (!backColor2.Equals(value))
				{
					backColor2 = value;
					// BackColor2 is only drawn by the gradient styles, so with SingleColor the new
					// value is stored without a repaint.
					if (this.BackgroundPaintStyle != BackgroundPaintStyle.SingleColor)
					{
						ExcViewUpdateOnly("BackColor2", false);
					}
				}
			}
		}

		/// <summary>
		/// 控件鼠标悬停(热跟踪)时的前景色
		/// </summary>
		[Description("获取或设置控件鼠标悬停(热跟踪)时的前景色。")]
		[Category("Norneto")]
		[DefaultValue(typeof(Color), "ControlText")]
		public Color ForeColorHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return foreColorHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (foreColorHover != value)
				{
					foreColorHover = value;
					ExcViewUpdateOnly(nameof(ForeColorHover), false);
				}
			}
		}
		/// <summary>
		/// 获取或设置渐变角度 value 用于进行渐变的度数
		/// </summary>
		[Category("Norneto")]
		[DefaultValue(0f)]
		[Description("获取或设置渐变方向线的角度（从 X 轴以顺时针角度计算）。")]
		public Single LinearGradientAngle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return linearGradientAngle;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (linearGradientAngle != value)
				{
					linearGradientAngle = value;
					// The angle only affects the gradient styles, so with SingleColor the value is
					// stored without a repaint.
					if (this.BackgroundPaintStyle != BackgroundPaintStyle.SingleColor)
					{
						ExcViewUpdateOnly(nameof(LinearGradientAngle), false);
					}
				}
			}
		}

		#endregion
		#region "属性 - 文字/文本"
		/// <summary>
		/// 获取或设置控件文本的X偏移量。
		/// </summary>
		[Description("获取或设置控件文本的X偏移量。")]
		[Category("Norneto")]
		[DefaultValue(0)]
		public Int32 TextOffsetX
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return textOffsetX;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (textOffsetX != value)
				{
					textOffsetX = value;
					// Offsets feed into the text rectangle, so geometry is rebuilt.
					ExcViewUpdateOnly(nameof(TextOffsetX), true);
				}
			}
		}
		/// <summary>
		/// 获取或设置控件文本的Y偏移量。
		/// </summary>
		[Description("获取或设置控件文本的Y偏移量。")]
		[Category("Norneto")]
		[DefaultValue(0)]
		public Int32 TextOffsetY
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return textOffsetY;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (textOffsetY != value)
				{
					textOffsetY = value;
					ExcViewUpdateOnly(nameof(TextOffsetY), true);
				}
			}
		}

		#endregion
		#region "属性 - 边框"
		/// <summary>
		/// 获取或设置控件边框的角度半径。
		/// </summary>
		[Description("获取或设置控件边框圆角化半径。")]
		[Category("Norneto")]
		[DefaultValue(0)]
		public Int32 BorderRadius
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return borderRadius;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Negative radii are clamped to 0. Any change of radius, including back to 0,
				// clears BorderLayout, and that assignment triggers its own refresh before the one
				// below.
				if (value < 0)
				{
					value = 0;
				}
				if (borderRadius != value)
				{
					borderRadius = value;
					if (BorderLayout != BorderLayout.None)
					{
						BorderLayout = BorderLayout.None;
					}
					ExcViewUpdateOnly(nameof(BorderRadius), true);
				}
			}
		}
		/// <summary>
		/// 获取或设置边框圆角化方向。
		/// </summary>
		[Description("获取或设置边框圆角化方向。")]
		[Category("Norneto")]
		[DefaultValue(BorderCornerMode.All)]
		public BorderCornerMode BorderCornerMode
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return borderCornerMode;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (borderCornerMode != value)
				{
					borderCornerMode = value;
					ExcViewUpdateOnly(nameof(BorderCornerMode), true);
				}
			}
		}
		/// <summary>
		/// 获取或设置控件的边框宽度。
		/// </summary>
		[Description("获取或设置控件边框的宽度。")]
		[Category("Norneto")]
		[DefaultValue(0)]
		public Int32 BorderWidth
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return borderWidth;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Negative widths are clamped to 0; width 0 turns off border drawing entirely in
				// PaintBorder.
				if (value < 0)
				{
					value = 0;
				}
				if (borderWidth != value)
				{
					borderWidth = value;
					ExcViewUpdateOnly(nameof(BorderWidth), true);
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的边框颜色。
		/// </summary>
		[Description("获取或设置控件外边框的颜色。")]
		[Category("Norneto")]
		[DefaultValue(typeof(Color), "DarkGray")]
		public Color BorderColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return borderColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (borderColor != value)
				{
					borderColor = value;
					ExcViewUpdateOnly(nameof(BorderColor), false);
				}
			}
		}
		/// <summary>
		/// 获取或设置控件的四周边框，仅在BorderRadius=0时有效。
		/// </summary>
		[Description("获取或设置控件的四周边框。仅在BorderRadius=0时有效。")]
		[Category("Norneto")]
		[DefaultValue(BorderLayout.None)]
		public BorderLayout BorderLayout
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return borderLayout;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (borderLayout != value)
				{
					borderLayout = value;
					// Side selection changes the text rectangle when borders are excluded from it,
					// so geometry is rebuilt.
					ExcViewUpdateOnly(nameof(BorderLayout), true);
				}
			}
		}
		/// <summary>
		/// 获取或设置一个值，该值指示文本区域是否包含边框。
		/// </summary>
		[Description("获取或设置一个值，该值指示文本区域是否包含边框。")]
		[Category("Norneto")]
		[DefaultValue(false)]
		public Boolean TextAreaIncludeBorder
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return textAreaIncludeBorder;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (textAreaIncludeBorder != value)
				{
					// Decides whether RefreshWork subtracts border widths from the text area and
					// whether the text or the border is drawn last.
					textAreaIncludeBorder = value;
					ExcViewUpdateOnly(nameof(TextAreaIncludeBorder), true);
				}
			}
		}
		#endregion

		#region "属性 - 文本格式"
		/// <summary>
		/// 单元格中的文本是如何显示和布局均无仅限制
		/// </summary>
		[Category("Norneto")]
		[Description("获取或设置一个值，该值指示单元格内容的显示和布局。")]
		[DefaultValue(TextFormat.SingleLine)]
		public TextFormat TextFormat
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return textFormat;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (textFormat != value)
				{
					textFormat = value;
					// Format flags are built at paint time, so only a repaint is needed.
					ExcViewUpdateOnly(nameof(TextFormat), false);
				}
			}
		}
		#endregion
		#region "属性 - 鼠标状态"
		/// <summary>
		/// 鼠标状态
		/// </summary>
		[DefaultValue(ShowStates.Normal)]
		internal ShowStates MouseState
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return mouseState;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (mouseState != value)
				{
					// The cursor is only managed when CursorHover is set to something other than
					// Default; the cursor in use before the first change is kept in normalCursor
					// and restored when leaving Hover or Pressed.
					if (CursorHover != Cursors.Default)
					{
						if (normalCursor == null)
						{
							normalCursor = this.Cursor;
						}
						if (value == ShowStates.Hover || value == ShowStates.Pressed)
						{
							this.Cursor = CursorHover;
						}
						else
						{
							this.Cursor = normalCursor;
						}
					}
					mouseState = value;
					// The state is stored after the cursor switch, and the repaint lets the text
					// pick ForeColorHover or ForeColor.
					ExcViewUpdateOnly("MouseState", false);
				}
			}
		}
		/// <summary>
		/// 控件热跟踪状态时的光标
		/// </summary>
		[Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。")]
		[Category("Norneto")]
		[DefaultValue(typeof(Cursor), "Default")]
		public Cursor CursorHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return cursorHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if (cursorHover != value)
				{
					// No repaint happens here; the new cursor is applied on the next MouseState
					// change.
					cursorHover = value;
				}
			}
		}
		#endregion
		#region "鼠标事件"
		/// <summary>
		/// 鼠标按下
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseDown(MouseEventArgs e)
		{
			base.OnMouseDown(e);
			// Mouse input is ignored until the first paint has built the outline used for hit
			// testing.
			if (paintStage == 0)
			{
				return;
			}
			var pt = new Point(e.X, e.Y);
			// Only left presses inside the outline count, so presses in the cut-away corners of a
			// rounded or shaped label are not recorded.
			if (e.Button == MouseButtons.Left && this.GetClientPath().IsVisible(pt))
			{
				this.isMouseDown = true;
				this.mouseDownPoint = pt;
			}
		}
		/// <summary>
		/// 鼠标移动
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseMove(MouseEventArgs e)
		{
			base.OnMouseMove(e);
			if (paintStage == 0)
			{
				return;
			}
			this.mouseMovePoint = new Point(e.X, e.Y);
			// The outline is hit-tested on every move, so hovering over a transparent corner
			// leaves the state Normal.
			this.MouseState = this.GetClientPath().IsVisible(this.mouseMovePoint) ? ShowStates.Hover : ShowStates.Normal;
		}
		/// <summary>
		/// 鼠标抬起
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseUp(MouseEventArgs e)
		{
			base.OnMouseUp(e);
			if (paintStage == 0)
			{
				return;
			}
			var point = new Point(e.X, e.Y);
			if (e.Button == MouseButtons.Left)
			{
				this.isMouseDown = false;
				// On release the state returns to Hover or Normal depending on where the pointer
				// now is.
				this.MouseState = this.GetClientPath().IsVisible(point) ? ShowStates.Hover : ShowStates.Normal;
			}
		}
		/// <summary>
		/// 鼠标离开
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnMouseLeave(EventArgs e)
		{
			base.OnMouseLeave(e);
			if (paintStage == 0)
			{
				return;
			}
			this.MouseState = ShowStates.Normal;
		}
		/// <summary>
		/// 单击
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnClick(EventArgs e)
		{
			if (paintStage == 0)
			{
				return;
			}
			// Click is raised only when the last mouse-move position lies inside the outline;
			// otherwise the base handler is skipped and Click subscribers are not called.
			if (this.GetClientPath().IsVisible(this.mouseMovePoint))
			{
				base.OnClick(e);
			}
		}
		/// <summary>
		/// 当控件大小改变时
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected override void OnResize(EventArgs e)
		{
			base.OnResize(e);
			// Any size change rebuilds the text rectangle and paths from the new ClientRectangle
			// and repaints the whole control.
			ExcViewUpdateOnly(nameof(BackColor), true);
		}
		#endregion
	}
}

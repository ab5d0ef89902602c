/*
 * Draws a filled strip, 400x3 by default, as a line: a single color or a linear gradient filled
 * through a cached outline path, with an optional border, rounded corners or a shape path that
 * replaces the outline. Paths are built lazily: paintCount stays 0 until the first
 * OnPaintBackground or PaintControl call, and until then ControlStyleChanging and every mouse
 * handler return early. Setters that change geometry rebuild the paths and invalidate; color-only
 * setters just invalidate. In a normal paint, OnPaintBackground draws the parent content clipped
 * to the working path, then OnPaint fills and borders that path through PaintControl. Mouse
 * handlers track a hover state that can swap the cursor, and OnClick raises Click only when the
 * last mouse position lies inside the path.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Drawing2D;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 实现一条直线。
    /// </summary>
    public class Line : Control, IPaintControl
    {
        #region 私有字段

        /// <summary>
        /// 控件形状。
        /// </summary>
        private ControlShapeStyle shapeStyle;
        /// <summary>
        /// 控件背景绘制方式。
        /// </summary>
        private BackgroundPaintStyle backgroundPaintStyle;
        /// <summary>
        /// 线条的颜色。
        /// </summary>
        private Color lineColor1;
        /// <summary>
        /// 线条的渐变结束色。
        /// </summary>
        private Color lineColor2;
        /// <summary>
        /// 渐变方向线的角度（从 X 轴以顺时针角度计算）。
        /// </summary>
        private float linearGradientAngle;
        /// <summary>
        /// 控件边框圆角化半径。
        /// </summary>
        private int borderRadius;
        /// <summary>
        /// 边框圆角化方向。
        /// </summary>
        private BorderCornerMode borderCornerMode;
        /// <summary>
        /// 控件边框的宽度。
        /// </summary>
        private int borderWidth;
        /// <summary>
        /// 控件外边框的颜色。
        /// </summary>
        private Color borderColor;
        /// <summary>
        /// 控件初始化及首次绘制的计数（0 表示尚未初始化）。
        /// </summary>
        private int paintCount;
        /// <summary>
        /// 控件工作区的路径。
        /// </summary>
        private GraphicsPath clientPath;
        /// <summary>
        /// 控件路径。
        /// </summary>
        private GraphicsPath pathSelf;
        /// <summary>
        /// 第一个混合色。
        /// </summary>
        private Blend blend1;
        /// <summary>
        /// 第二个混合色。
        /// </summary>
        private Blend blend2;
        /// <summary>
        /// 鼠标标记。
        /// </summary>
        private bool mouseDown;
        /// <summary>
        /// 鼠标按下时的坐标。
        /// </summary>
        private Point mouseDownLocation;
        /// <summary>
        /// 鼠标已按下，正在移动或鼠标离开前的坐标。
        /// </summary>
        private Point mouseMoveLocation;
        /// <summary>
        /// 鼠标经过控件时显示的鼠标类型（光标）。
        /// </summary>
        private Cursor cursorHover;
        /// <summary>
        /// 控件状态。
        /// </summary>
        private ShowStates showState;
        /// <summary>
        /// 最初的光标。
        /// </summary>
        private Cursor oldCursor;

        #endregion

        #region 外观

        # region BackColor

        /// <summary>
        /// Hidden from the property grid; the getter always reports Transparent whatever was
        /// assigned, while the setter still forwards the value to the base control.
        /// </summary>
        [Browsable(false)]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "Transparent")]
        [Description("获取或设置控件的背景色。")]
        public override Color BackColor
        {
            get { return Color.Transparent; }
            set { base.BackColor = value; }
        }

        #endregion
        # region DefaultSize

        /// <summary>
        /// 控件的默认大小为 400x3。
        /// </summary>
        protected override Size DefaultSize
        {
            // With the default 400x3 client area and no border, ControlStyleChanging shrinks the
            // outline rectangle to 399x2, so the drawn line is two pixels tall.
            get { return new Size(400, 3); }
        }

        #endregion
        # region ShapeStyle

        /// <summary>
        /// 控件形状。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(ControlShapeStyle.None)]
        [Description("获取或设置控件形状。")]
        public ControlShapeStyle ShapeStyle
        {
            get { return this.shapeStyle; }
            set
            {
                // The equality check keeps repeated assignments of the same style from rebuilding
                // paths and repainting.
                if (this.shapeStyle != value)
                {
                    // Returning to None drops the generated shape path so the outer path is used again.
                    if (value == ControlShapeStyle.None && this.clientPath != null)
                    {
                        // Disposing here also discards any path that was assigned through
                        // ClientPath, so after returning to None the working path falls back to
                        // pathSelf.
                        this.clientPath.Dispose();
                        this.clientPath = null;
                    }
                    this.shapeStyle = value;
                    // Before the first paint ControlStyleChanging is a no-op, so a style set
                    // during initialization takes effect when the first paint builds the paths.
                    this.ControlStyleChanging();
                    this.Invalidate();
                }
            }
        }

        #endregion

        #region BackgroundPaintStyle

        /// <summary>
        /// 控件背景绘制方式。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(BackgroundPaintStyle.SingleColor)]
        [Description("获取或设置控件背景绘制方式。")]
        public BackgroundPaintStyle BackgroundPaintStyle
        {
            get { return this.backgroundPaintStyle; }
            set
            {
                if (this.backgroundPaintStyle != value)
                {
                    // The fill mode does not change geometry, so only a repaint is requested, not
                    // a path rebuild.
                    this.backgroundPaintStyle = value;
                    this.Invalidate();
                }
            }
        }

        #endregion
        # region LineColor

        /// <summary>
        /// 线条的颜色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "52, 188, 223")]
        [Description("获取或设置线条的颜色(获取或设置线条的渐变开始色)。")]
        public Color LineColor1
        {
            get { return this.lineColor1; }
            set
            {
                if (!this.lineColor1.Equals(value))
                {
                    this.lineColor1 = value;
                    this.Invalidate();
                }
            }
        }
        /// <summary>
        /// 线条的渐变结束色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "White")]
        [Description("获取或设置线条的渐变结束色。")]
        public Color LineColor2
        {
            get { return this.lineColor2; }
            set
            {
                if (!this.lineColor2.Equals(value))
                {
                    this.lineColor2 = value;
                    // The end color is read only by the gradient styles, so in SingleColor mode no
                    // repaint is requested; the new value simply appears on the next repaint
                    // caused by anything else.
                    if (this.BackgroundPaintStyle != BackgroundPaintStyle.SingleColor)
                    {
                        this.Invalidate();
                    }
                }
            }
        }

        #endregion
        # region LinearGradientAngle

        /// <summary>
        /// 渐变方向线的角度（从 X 轴以顺时针角度计算）。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(0F)]
        [Description("获取或设置渐变方向线的角度（从 X 轴以顺时针角度计算）。")]
        public float LinearGradientAngle
        {
            get { return this.linearGradientAngle; }
            set
            {
                if (this.linearGradientAngle != value)
                {
                    this.linearGradientAngle = value;
                    // The angle goes straight to the LinearGradientBrush constructor in degrees;
                    // as with LineColor2, it only triggers a repaint when a gradient style is
                    // active.
                    if (this.BackgroundPaintStyle != BackgroundPaintStyle.SingleColor)
                    {
                        this.Invalidate();
                    }
                }
            }
        }

        #endregion
        # region BorderRadius

        /// <summary>
        /// 控件边框圆角化半径。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(0)]
        [Description("获取或设置控件边框圆角化半径。")]
        public int BorderRadius
        {
            get { return this.borderRadius; }
            set
            {
                // Negative radii are clamped before the comparison, so assigning -5 while the
                // radius is already 0 changes nothing and does not repaint.
                if (value < 0)
                {
                    value = 0;
                }
                if (this.borderRadius != value)
                {
                    this.borderRadius = value;
                    // The radius shapes the outline that Renderer.CreateCornerPath builds, so the
                    // paths must be rebuilt, not just repainted.
                    this.ControlStyleChanging();
                    this.Invalidate();
                }
            }
        }

        #endregion
        # region BorderCornerMode

        /// <summary>
        /// 边框圆角化方向。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(BorderCornerMode.All)]
        [Description("获取或设置边框圆角化方向。")]
        public BorderCornerMode BorderCornerMode
        {
            get { return this.borderCornerMode; }
            set
            {
                if (this.borderCornerMode != value)
                {
                    this.borderCornerMode = value;
                    this.ControlStyleChanging();
                    this.Invalidate();
                }
            }
        }

        #endregion
        # region BorderWidth

        /// <summary>
        /// 控件边框的宽度。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(0)]
        [Description("获取或设置控件边框的宽度。")]
        public int BorderWidth
        {
            get { return this.borderWidth; }
            set
            {
                // Clamped like BorderRadius; the width also sets how far ControlStyleChanging
                // insets the outline, hence the path rebuild.
                if (value < 0)
                {
                    value = 0;
                }
                if (this.borderWidth != value)
                {
                    this.borderWidth = value;
                    this.ControlStyleChanging();
                    this.Invalidate();
                }
            }
        }

        #endregion
        # region BorderColor

        /// <summary>
        /// 控件外边框的颜色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "DarkGray")]
        [Description("获取或设置控件外边框的颜色。")]
        public Color BorderColor
        {
            get { return this.borderColor; }
            set
            {
                // The border color is used only when PaintBorder draws, so the paths are left as
                // they are.
                if (this.borderColor != value)
                {
                    this.borderColor = value;
                    this.Invalidate();
                }
            }
        }

        #endregion
        # region ClientPath

        /// <summary>
        /// 控件工作区的路径。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(null)]
        [Browsable(false)]
        [Description("获取或设置控件工作区的路径。")]
        public GraphicsPath ClientPath
        {
            get { return this.clientPath; }
            set
            {
                // The reference is stored as given and compared by reference; the control later
                // disposes it in Dispose or when ShapeStyle returns to None, and
                // ControlStyleChanging overwrites it whenever ShapeStyle is not None.
                if (this.clientPath != value)
                {
                    this.clientPath = value;
                    this.Invalidate();
                }
            }
        }
        /// <summary>
        /// 控件工作区的路径，如果自定义路径为 null 则为外部路径。
        /// </summary>
        private GraphicsPath ClientPathWorking
        {
            get
            {
                // Priority order: a shape or assigned path first, then the outline path built by
                // ControlStyleChanging, then Renderer.GraphicsPathEmpty, which is what is used
                // before the first paint has created pathSelf.
                if (this.clientPath != null)
                {
                    return (this.clientPath);
                }
                else if (this.pathSelf != null)
                {
                    return (this.pathSelf);
                }
                return (Renderer.GraphicsPathEmpty);
            }
        }

        #endregion

        #endregion

        /// <summary>
        /// 初始化一个 Line 类的新实例。
        /// </summary>
        public Line()
        {
            // 初始化
            this.lineColor1 = Color.FromArgb(52, 188, 223);
            this.lineColor2 = Color.White;
            this.borderCornerMode = BorderCornerMode.All;
            this.borderColor = Color.DarkGray;
            this.blend1 = new Blend();
            this.blend2 = new Blend();
            // Cursors.Default acts as the "no cursor switching" value that ShowState checks.
            this.cursorHover = Cursors.Default;
            // 设置样式
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor |
                          ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            // 用于实现渐变效果
            this.blend1.Positions = new Single[] { 0F, 0.25F, 0.5F, 0.75F, 1F };
            // Blend factors give the share of LineColor2 at each position, so this ramp goes from
            // 20 percent end color at the start to fully LineColor2 at the end.
            this.blend1.Factors = new Single[] { 0.2F, 0.4F, 0.6F, 0.8F, 1F };
            this.blend2.Positions = new Single[] { 0F, 0.25F, 0.5F, 0.75F, 1F };
            // This blend is fully LineColor2 at both edges and an even mix at the middle, giving a
            // symmetric band along the gradient direction.
            this.blend2.Factors = new Single[] { 1F, 0.7F, 0.5F, 0.7F, 1F };
            // 设置基类属性
            base.BackColor = Color.Transparent;
        }

        #region 重写父类方法

        /// <summary>
        /// 释放控件使用的资源。
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // The graphics paths are released only on an explicit dispose, not from the finalizer
            // path.
            if (disposing)
            {
                // 释放路径
                if (this.clientPath != null)
                {
                    this.clientPath.Dispose();
                    this.clientPath = null;
                }
                // 释放路径
                if (this.pathSelf != null)
                {
                    this.pathSelf.Dispose();
                    this.pathSelf = null;
                }
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// 绘制控件。
        /// </summary>
        public void PaintControl(Boolean isPaintSelf, PaintEventArgs e)
        {
            Graphics g;

            // 获取画布
            g = e.Graphics;
            // paintCount steps 0 to 1 on the first call (building the paths), then 1 to 2 on the
            // first self-paint without redrawing controls above; from then on every self-paint
            // calls PaintTransparentToTop.
            try
            {
                // 初始化路径
                if (this.paintCount == 0)
                {
                    this.paintCount++;
                    this.ControlStyleChanging();
                }
                // 绘制：背景
                this.PaintBackground(g);
                // 绘制：边框
                this.PaintBorder(g);
                // isPaintSelf is true when called from OnPaint; a caller passing false gets the
                // fill and border without the step that redraws overlying controls.
                if ((isPaintSelf) && (this.paintCount >= 1))
                {
                    // 首次绘制时只计数，之后重绘上层的透明控件
                    if (this.paintCount == 1)
                    {
                        this.paintCount++;
                    }
                    else
                    {
                        PublicFuntion.PaintTransparentToTop(this);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any drawing exception is handed to Renderer.Exception with the canvas and the
                // always-transparent BackColor, so it does not escape the paint handler.
                Renderer.Exception(g, ex, this.BackColor);
            }
        }
        /// <summary>
        /// 绘制前景色事件。
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            this.PaintControl(true, e);
        }
        /// <summary>
        /// 绘制背景事件。
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            // 让基类执行背景事件，避免重载时无法重绘父控件
            base.OnPaintBackground(pevent);
            // 初始化路径
            if (this.paintCount == 0)
            {
                // OnPaintBackground normally runs before OnPaint in a paint cycle, so this is
                // usually where the paths are first built.
                this.paintCount++;
                this.ControlStyleChanging();
            }
            // 绘制父控件的外形
            RectangleF clipRectangleBack;
            // The clip is saved as its bounding rectangle, narrowed to the working path so the
            // parent content is drawn only where the line will be, and then restored from that
            // rectangle.
            clipRectangleBack = pevent.Graphics.ClipBounds;
            pevent.Graphics.SetClip(this.ClientPathWorking);
            PublicFuntion.PaintTransparentFromBottom(this, pevent);
            pevent.Graphics.SetClip(clipRectangleBack);
        }

        #endregion
        #region 绘制

        /// <summary>
        /// 绘制控件背景。
        /// </summary>
        private void PaintBackground(Graphics g)
        {
            SmoothingMode smoothingModeOld;

            // 画背景
            smoothingModeOld = g.SmoothingMode;
            // Antialiasing is turned on only for a borderless rounded outline or a shape or
            // assigned path; when a border exists, PaintBorder draws over the edge instead.
            if ((this.BorderWidth == 0 && this.BorderRadius > 0) || this.clientPath != null)
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
            }
            // 如果 BorderWidth > 0 则在 PaintBorder 中重绘一次边框
            switch (this.BackgroundPaintStyle)
            {
                // Styles other than the three listed fall to the default branch and draw no fill.
                case BackgroundPaintStyle.SingleColor:
                    g.FillPath(Renderer.GetBrush(this.LineColor1), this.ClientPathWorking);
                    break;
                case BackgroundPaintStyle.LinearGradient1:
                    // The gradient spans the whole ClientRectangle rather than the path bounds,
                    // and the brush is disposed by the using block, unlike the SingleColor brush
                    // from Renderer.GetBrush.
                    using (LinearGradientBrush brush = new LinearGradientBrush(this.ClientRectangle, this.LineColor1, this.LineColor2, this.LinearGradientAngle))
                    {
                        brush.Blend = blend1;
                        g.FillPath(brush, this.ClientPathWorking);
                    }
                    break;
                case BackgroundPaintStyle.LinearGradient2:
                    using (LinearGradientBrush brush = new LinearGradientBrush(this.ClientRectangle, this.LineColor1, this.LineColor2, this.LinearGradientAngle))
                    {
                        brush.Blend = blend2;
                        g.FillPath(brush, this.ClientPathWorking);
                    }
                    break;
                default:
                    break;
            }
            // The same condition as above, so the smoothing mode is restored only when it was
            // changed.
            if ((this.BorderWidth == 0 && this.BorderRadius > 0) || this.clientPath != null)
            {
                g.SmoothingMode = smoothingModeOld;
            }
        }
        /// <summary>
        /// 绘制控件边框。
        /// </summary>
        private void PaintBorder(Graphics g)
        {
            // A width of 0 means no border, and the outline fill alone is the visible line.
            if (this.BorderWidth == 0)
            {
                return;
            }
            Renderer.DrawBorder(g, this.ClientPathWorking, this.BorderColor, this.BorderWidth);
        }

        #endregion

        # region 控件状态改变

        /// <summary>
        /// 初始化控件路径。
        /// </summary>
        private void ControlStyleChanging()
        {
            // Setters call this during construction and designer loading; until the first paint
            // sets paintCount, nothing is built.
            if (this.paintCount == 0)
            {
                return;
            }
            // 求外部路径
            RectangleF bufferRectangle;
            bufferRectangle = this.ClientRectangle;
            // Insets by half the border width so the stroke stays inside the control: BorderWidth
            // 4 on a 400x20 client area gives X=2, Y=2 and 396x16; a width of 1 is not inset.
            if (this.BorderWidth > 1)
            {
                bufferRectangle.X += this.BorderWidth / 2F;
                bufferRectangle.Y += this.BorderWidth / 2F;
                bufferRectangle.Width -= this.BorderWidth;
                bufferRectangle.Height -= this.BorderWidth;
            }
            // The extra pixel off width and height puts the right and bottom edges on the last
            // pixel column and row instead of just outside the client area, so 396x16 becomes
            // 395x15.
            bufferRectangle.Width -= 1F;
            bufferRectangle.Height -= 1F;
            // pathSelf is replaced on every call, so it always matches the current size, radius,
            // corner mode and border width.
            this.pathSelf = Renderer.CreateCornerPath(bufferRectangle, this.BorderRadius, this.BorderCornerMode);
            // 求内部路径
            if (this.ShapeStyle != ControlShapeStyle.None)
            {
                // The integer version truncates the half-width offset: BorderWidth 3 shifts by
                // (int)1.5 = 1 while still shrinking the size by 3.
                Rectangle rectangle = this.ClientRectangle;
                if (this.BorderWidth > 1)
                {
                    rectangle.X += (int)(this.BorderWidth / 2F);
                    rectangle.Y += (int)(this.BorderWidth / 2F);
                    rectangle.Width -= this.BorderWidth;
                    rectangle.Height -= this.BorderWidth;
                }
                rectangle.Width -= 1;
                rectangle.Height -= 1;
                // This replaces clientPath, including any path assigned earlier through
                // ClientPath, whenever a shape style is active.
                this.clientPath = PublicFuntion.GetShapePath(rectangle, this.ShapeStyle);
            }
        }

        #endregion

        #region 光标

        /// <summary>
        /// 获取或设置控件状态。
        /// </summary>
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState
        {
            get { return this.showState; }
            set
            {
                if (this.showState != value)
                {
                    // Cursor swapping happens only with a non-default CursorHover; the cursor in
                    // effect at the first state change is captured once and restored for any state
                    // other than Hover or Pressed.
                    if (this.CursorHover != Cursors.Default)
                    {
                        if (oldCursor == null)
                        {
                            oldCursor = this.Cursor;
                        }
                        if (value == ShowStates.Hover || value == ShowStates.Pressed)
                        {
                            this.Cursor = this.CursorHover;
                        }
                        else
                        {
                            this.Cursor = oldCursor;
                        }
                    }
                    this.showState = value;
                    // Every state change repaints, even though the paint methods here do not read
                    // showState.
                    this.Invalidate();
                }
            }
        }
        /// <summary>
        /// 鼠标经过控件时显示的鼠标类型（光标）。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Cursor), "Default")]
        [Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。")]
        public Cursor CursorHover
        {
            get { return this.cursorHover; }
            set
            {
                // Only stores the cursor; it takes effect at the next ShowState change.
                if (this.cursorHover != value)
                {
                    this.cursorHover = value;
                }
            }
        }

        #endregion
        # region 鼠标事件

        /// <summary>
        /// 鼠标按键按下。
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            // The base call runs first, so the MouseDown event fires even when the press is then
            // ignored here.
            base.OnMouseDown(e);

            Point p;

            if (this.paintCount == 0)
            {
                return;
            }
            p = new Point(e.X, e.Y);
            // The press is recorded only for the left button and only inside the working path, not
            // merely inside the rectangle.
            if ((e.Button == MouseButtons.Left) && (this.ClientPathWorking.IsVisible(p)))
            {
                this.mouseDown = true;
                this.mouseDownLocation = p;
            }
        }
        /// <summary>
        /// 鼠标移动。
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (this.paintCount == 0)
            {
                return;
            }
            // This stored position is what OnClick later tests, so it must be updated on every
            // move.
            this.mouseMoveLocation = new Point(e.X, e.Y);
            // Hover is decided by the path, so on a thin line only points inside the filled
            // outline count as hovering.
            this.ShowState = this.ClientPathWorking.IsVisible(this.mouseMoveLocation) ? ShowStates.Hover : ShowStates.Normal;
        }
        /// <summary>
        /// 鼠标按键松开。
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            Point point;

            if (this.paintCount == 0)
            {
                return;
            }
            point = new Point(e.X, e.Y);
            if (e.Button == MouseButtons.Left)
            {
                this.mouseDown = false;
                // Releasing the left button returns to Hover or Normal depending on whether the
                // release point is inside the path.
                this.ShowState = this.ClientPathWorking.IsVisible(point) ? ShowStates.Hover : ShowStates.Normal;
            }
        }
        /// <summary>
        /// 鼠标离开控件工作区。
        /// </summary>
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);

            if (this.paintCount == 0)
            {
                return;
            }
            // Leaving the control always resets to Normal, which also restores the saved cursor if
            // one was swapped.
            this.ShowState = ShowStates.Normal;
        }
        /// <summary>
        /// 鼠标单击。
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            // Before the first paint there is no path, so clicks are swallowed entirely.
            if (this.paintCount == 0)
            {
                return;
            }
            // The test uses the last mouse-move position, not the click point; when it lies
            // outside the path, the base method is skipped and no Click event is raised.
            if (this.ClientPathWorking.IsVisible(this.mouseMoveLocation))
            {
                base.OnClick(e);
            }
        }

        #endregion
        # region 尺寸改变

        /// <summary>
        /// 当控件改变大小时，此虚方法被调用。
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            // The paths are built from ClientRectangle, so a size change must rebuild them before
            // the repaint.
            base.OnResize(e);
            this.ControlStyleChanging();
            this.Invalidate();
        }

        #endregion
    }
}

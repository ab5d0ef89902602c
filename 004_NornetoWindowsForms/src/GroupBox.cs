/*
 * Draws a group box with a rounded border, an optional caption band with a solid or gradient fill,
 * an inner fill color and a text label placed by a layout style. CalculateBorderRegion computes
 * the text rectangle, its path and the rounded border path, and caches them in fields.
 * OnPaintBackground and PaintControl read those cached shapes. Each property setter stores its
 * value and calls Refresh, which recomputes the shapes when layout is affected and then
 * invalidates. Refresh does nothing until the first paint has set _IsInit, and it also does
 * nothing while BeginUpdate has suspended it. Paint order is the background clipped to the border
 * shape, then the caption, the text and the border.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 在一个矩形框中显示一个或多个控件。
    /// </summary>
    public class GroupBox : System.Windows.Forms.GroupBox, IPaintControl
    {
        /// <summary>
        /// 初始化GroupBox的新实例。 
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public GroupBox()
            : base()
        {
            // These values match the DefaultValue attributes on the matching properties, so the
            // designer treats untouched values as defaults and does not serialize them.
            _CaptionSplitLineColor = Color.DarkGray;

            _CaptionBackColor1 = Color.Transparent;

            _CaptionBackColor2 = Color.Transparent;

            _BackColorInner = Color.White;

            _BorderRadius = 4;

            _BorderCornerMode = BorderCornerMode.All;

            _BorderWidth = 1;

            _BorderColor = Color.DarkGray;

            _TextRectangle = Rectangle.Empty;

            // UserPaint with AllPaintingInWmPaint sends all drawing through the OnPaintBackground
            // and OnPaint overrides below. SupportsTransparentBackColor must be set before the
            // Transparent BackColor is assigned at the end of the constructor, because WinForms
            // rejects a transparent BackColor without it.
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw |
                ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint |
                ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);

            // In a gradient Blend, each factor is the share of the ending color at that position.
            // Here the share rises from 20% to 100%, so even the starting edge is partly
            // CaptionBackColor2.
            _Blend1.Positions = new float[] { 0F, 0.25F, 0.5F, 0.75F, 1.0F };

            _Blend1.Factors = new float[] { 0.2F, 0.4F, 0.6F, 0.8F, 1.0F };

            _Blend2.Positions = new float[] { 0F, 0.25F, 0.5F, 0.75F, 1.0F };

            // This profile is pure end color at both edges and dips to an even 50% mix in the
            // middle.
            _Blend2.Factors = new float[] { 1f, 0.7F, 0.5F, 0.7F, 1.0F };

            // PaintText uses these flags to center the label both ways inside _TextRectangle.
            // PreserveGraphicsClipping keeps the current clip in force while the text is drawn.
            _TextFormatFlags = TextFormatFlags.PreserveGraphicsClipping;

            _TextFormatFlags |= TextFormatFlags.VerticalCenter;

            _TextFormatFlags |= TextFormatFlags.HorizontalCenter;

            // This must follow SetStyle above; otherwise the transparent color would be refused.
            this.BackColor = Color.Transparent;
        }

        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [Description("获取或设置控件的背景色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "Transparent")]
        [Browsable(false)]
        public override Color BackColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // The getter always reports Transparent, whatever was assigned. This is also the
                // color PaintControl passes to Renderer.Exception.
                return Color.Transparent;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // The assigned value still reaches the base control even though the getter ignores
                // it.
                base.BackColor = value;
            }
        }

        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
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
                // A changed color is copied into TextStyle.ForeColor, which PaintText uses for the
                // label. Reading TextStyle creates the style object if it does not exist yet, and
                // this setter makes no Refresh call.
                if (base.ForeColor != value)
                {
                    base.ForeColor = value;

                    TextStyle.ForeColor = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件要显示的文本的字体。
        /// </summary>
        public override Font Font
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return base.Font;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (base.Font != value)
                {
                    base.Font = value;

                    // A new font changes the measured label size, so the text and border shapes
                    // are recomputed.
                    Refresh("Font", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置与控件关联的文本。
        /// </summary>
        public override string Text
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return base.Text;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (base.Text != value)
                {
                    // The text decides whether a label shape exists at all and how large the
                    // measured rectangle is, so the shapes are recomputed.
                    base.Text = value;

                    Refresh("Text", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置标题栏高度。
        /// </summary>
        [Category("Norneto"), Description("获取或设置标题栏高度。"), DefaultValue(0)]
        public int CaptionHeight
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionHeight;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_CaptionHeight != value)
                {
                    // The caption height feeds the vertical centering of caption layouts, so the
                    // shapes are recomputed. A height of 0 makes PaintCaption skip both the
                    // caption fill and the inner fill.
                    _CaptionHeight = value;

                    Refresh("CaptionHeight", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置是否显示Caption栏分割线。
        /// </summary>
        [DefaultValue(false)]
        [Category("Norneto"), Description("获取或设置是否显示Caption栏分割线。")]
        public bool CaptionSplitLine
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionSplitLine;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_CaptionSplitLine != value)
                {
                    // The split line only affects painting, so the shapes are not recomputed.
                    _CaptionSplitLine = value;

                    Refresh("CaptionSplitLine", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置Caption栏分割线颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkGray")]
        [Category("Norneto"), Description("获取或设置Caption栏分割线颜色。")]
        public Color CaptionSplitLineColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionSplitLineColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (!_CaptionSplitLineColor.Equals(value))
                {
                    _CaptionSplitLineColor = value;

                    Refresh("CaptionSplitLineColor", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置标题栏绘制方式。
        /// </summary>
        [DefaultValue(BackgroundPaintStyle.SingleColor)]
        [Category("Norneto"), Description("获取或设置标题栏绘制方式。")]
        public BackgroundPaintStyle CaptionPaintStyle
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionPaintStyle;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_CaptionPaintStyle != value)
                {
                    // The paint style selects the brush in PaintCaption; geometry is unchanged.
                    _CaptionPaintStyle = value;

                    Refresh("CaptionPaintStyle", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置标题栏背景色(当标题栏背景色是渐变效果时为渐变开始色)。
        /// </summary>
        [Category("Norneto"), Description("获取或设置标题栏背景色(当标题栏背景色是渐变效果时为渐变开始色)。"), DefaultValue(typeof(Color), "Transparent")]
        public Color CaptionBackColor1
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionBackColor1;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (!_CaptionBackColor1.Equals(value))
                {
                    _CaptionBackColor1 = value;

                    Refresh("CaptionBackColor1", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置标题栏背景色(当标题栏背景色是渐变效果时为渐变结束色)。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "Transparent"), Description("获取或设置标题栏背景色(当标题栏背景色是渐变效果时为渐变结束色)。")]
        public Color CaptionBackColor2
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _CaptionBackColor2;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (!_CaptionBackColor2.Equals(value))
                {
                    _CaptionBackColor2 = value;

                    // Only the gradient brushes read the second color. Under SingleColor nothing
                    // visible changes, so the repaint is skipped, and switching the style later
                    // refreshes by itself.
                    if (CaptionPaintStyle != BackgroundPaintStyle.SingleColor)
                        Refresh("CaptionBackColor2", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置内区域背景色。
        /// </summary>
        [Description("获取或设置内区域背景色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "White")]
        public Color BackColorInner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _BackColorInner;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (!_BackColorInner.Equals(value))
                {
                    _BackColorInner = value;

                    Refresh("BackColorInner", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置渐变方向线的角度（从 X 轴以顺时针角度计算）。
        /// </summary>
        [DefaultValue(0f)]
        [Description("获取或设置渐变方向线的角度（从 X 轴以顺时针角度计算）。")]
        [Category("Norneto")]
        public float LinearGradientAngle
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _LinearGradientAngle;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_LinearGradientAngle != value)
                {
                    _LinearGradientAngle = value;

                    // The angle only feeds the gradient brushes, so it is ignored under
                    // SingleColor for the same reason.
                    if (CaptionPaintStyle != BackgroundPaintStyle.SingleColor)
                        Refresh("LinearGradientAngle", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置控件边框圆角化半径。
        /// </summary>
        [DefaultValue(4)]
        [Description("获取或设置控件边框圆角化半径。")]
        [Category("Norneto")]
        public int BorderRadius
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _BorderRadius;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Negative radii are clamped to 0. A radius of 0 makes CalculateBorderRegion build
                // square corners whatever BorderCornerMode is.
                if (value < 0)
                    value = 0;

                if (_BorderRadius != value)
                {
                    _BorderRadius = value;

                    Refresh("BackColor1", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置边框圆角化方向。
        /// </summary>
        [Category("Norneto"), DefaultValue(BorderCornerMode.All), Description("获取或设置边框圆角化方向。")]
        public BorderCornerMode BorderCornerMode
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _BorderCornerMode;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_BorderCornerMode != value)
                {
                    // The corner mode reshapes the border path, so the shapes are recomputed.
                    _BorderCornerMode = value;

                    Refresh("BorderCornerMode", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置控件边框的宽度。
        /// </summary>
        [Category("Norneto"), DefaultValue(1), Description("获取或设置控件边框的宽度。")]
        public int BorderWidth
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _BorderWidth;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Negative widths are clamped to 0, and 0 makes PaintBorder draw nothing. Widths
                // above 1 make CalculateBorderRegion inset the border path by half the width.
                if (value < 0)
                    value = 0;

                if (_BorderWidth != value)
                {
                    _BorderWidth = value;

                    Refresh("BorderWidth", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置控件外边框的颜色。
        /// </summary>
        [Description("获取或设置控件外边框的颜色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color BorderColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return _BorderColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_BorderColor != value)
                {
                    // Only the pen color changes, so the shapes are kept.
                    _BorderColor = value;

                    Refresh("BorderColor", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置文本的样式配置。
        /// </summary>
        [Description("获取或设置文本的样式配置。")]
        [Category("Norneto")]
        [TypeConverterAttribute(typeof(ExpandableObjectConverter))]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public GroupBoxTextStyle TextStyle
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // The style object is created lazily and bound to this control. This getter is
                // also reached from ForeColor and from every layout computation.
                if (_TextStyle == null)
                    _TextStyle = new GroupBoxTextStyle(this);

                return _TextStyle;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (_TextStyle != value)
                {
                    // A replacement style is stored without a Refresh, so it shows only after the
                    // next refresh or repaint.
                    _TextStyle = value;
                }
            }
        }

        /// <summary>
        /// 释放由控件使用的资源。
        /// </summary>
        /// <param name="disposing">true表示释放托管和非托管资源；false表示仅释放非托管资源。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Only on a managed dispose are the cached paths released. Nulling them makes
                // GraphicsPathRoundRect fall back to the empty path.
                if (_RoundedRectanglePath != null)
                {
                    _RoundedRectanglePath.Dispose();

                    _RoundedRectanglePath = null;
                }

                if (_TextRectanglePath != null)
                {
                    _TextRectanglePath.Dispose();

                    _TextRectanglePath = null;
                }
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// 绘制控件。
        /// </summary>
        /// <param name="isPaintSelf">是否由当前控件绘制到PaintEventArgs的Graphics上去。</param>
        /// <param name="e">包含事件数据的PaintEventArgs对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void PaintControl(bool isPaintSelf, PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            try
            {
                // On the first paint the counter is raised before CalculateBorderRegion runs,
                // because that method returns early while _IsInit is 0.
                if (_IsInit == 0)
                {
                    _IsInit++;

                    CalculateBorderRegion();
                }

                // The order matters: the caption and inner fills go first, the label is drawn over
                // them, and the border is drawn last. Drawing the border last keeps it from being
                // covered and lets its clip leave a gap for the label.
                PaintCaption(g);
                PaintText(g);
                PaintBorder(g);

                // Only self paints advance this step. The first self paint at state 1 raises the
                // counter to 2 without calling PaintTransparentToTop. Every later self paint calls
                // it, and a call with isPaintSelf false never does.
                if (isPaintSelf && _IsInit >= 1)
                {
                    if (_IsInit == 1)
                    {
                        _IsInit++;
                    }
                    else
                    {
                        PublicFuntion.PaintTransparentToTop(this);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception thrown while painting is drawn onto the same Graphics through
                // Renderer.Exception instead of leaving the paint handler.
                Renderer.Exception(g, ex, BackColor);
            }
        }

        /// <summary>
        /// 重绘
        /// </summary>
        /// <param name="e">包含事件数据的PaintEventArgs对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnPaint(PaintEventArgs e)
        {
            PaintControl(true, e);
        }

        /// <summary>
        /// 重绘背景
        /// </summary>
        /// <param name="pevent">包含事件数据的PaintEventArgs对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            // WinForms paints the background before OnPaint, so this is normally where the shapes
            // are first computed.
            base.OnPaintBackground(pevent);

            if (_IsInit == 0)
            {
                _IsInit++;

                CalculateBorderRegion();
            }

            // The clip bounds are saved so they can be restored, as a rectangle, after the clipped
            // background pass.
            System.Drawing.RectangleF rect = pevent.Graphics.ClipBounds;

            // The clip limits PaintTransparentFromBottom to the inside of the rounded border
            // shape. Before the shapes exist, the empty path is used.
            pevent.Graphics.SetClip(GraphicsPathRoundRect);

            PublicFuntion.PaintTransparentFromBottom(this, pevent);

            pevent.Graphics.SetClip(rect);
        }

        /// <summary>
        /// 获取控件边框圆角化矩形路径。
        /// </summary>
        private GraphicsPath GraphicsPathRoundRect
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // This returns the cached border path, or the shared empty path until
                // CalculateBorderRegion has built it.
                if (_RoundedRectanglePath != null)
                    return _RoundedRectanglePath;

                return Renderer.GraphicsPathEmpty;
            }
        }

        /// <summary>
        /// 刷新控件。
        /// </summary>
        /// <param name="propertyName">刷新原因（属性名称）。</param>
        /// <param name="isReCalculateRegion">是否需要重新计算控件区域。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void Refresh(string propertyName, bool isReCalculateRegion)
        {
            // An empty rectangle tells the overload below to invalidate the whole control.
            Refresh(propertyName, Rectangle.Empty, isReCalculateRegion);
        }

        /// <summary>
        /// 刷新控件。
        /// </summary>
        /// <param name="propertyName">刷新原因（属性名称）。</param>
        /// <param name="refreshRect">无效局域。</param>
        /// <param name="isReCalculateRegion">是否需要重新计算控件区域。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void Refresh(string propertyName, Rectangle refreshRect, bool isReCalculateRegion)
        {
            // Before the first paint no shapes exist yet, and the first paint computes them
            // anyway, so refreshing now is pointless.
            if (_IsInit == 0)
                return;

            // This blocks re-entry while a refresh is already running.
            if (_IsPerformRefresh)
                return;

            // BeginUpdate suspends refreshing until EndUpdate.
            if (_IsSuspendedRefresh)
                return;

            // A zero-sized control has nothing to lay out or repaint.
            if (this.ClientRectangle.IsEmpty)
                return;

            _IsPerformRefresh = true;

            if (string.IsNullOrEmpty(propertyName))
                propertyName = "Default";

            // Geometry is recomputed only for changes that move or resize shapes; color changes
            // skip this.
            if (isReCalculateRegion)
                CalculateBorderRegion();

            // After recomputation the shapes may differ anywhere, so the whole control is
            // invalidated and the partial rectangle is ignored.
            if (refreshRect == Rectangle.Empty || isReCalculateRegion)
            {
                this.Invalidate();
            }
            else
            {
                this.Invalidate(refreshRect);
            }

            _IsPerformRefresh = false;
        }

        /// <summary>
        /// 暂停控件的刷新逻辑处理。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void BeginUpdate()
        {
            // Suspension is a single flag, not a counter. One EndUpdate resumes refreshing after
            // any number of BeginUpdate calls.
            _IsSuspendedRefresh = true;
        }

        /// <summary>
        /// 恢复控件控件的刷新逻辑处理。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void EndUpdate()
        {
            // Changes made while suspended were all dropped by Refresh, so resuming always
            // recomputes the shapes and repaints everything.
            _IsSuspendedRefresh = false;

            Refresh("EndUpdate", true);
        }

        /// <summary>
        /// 计算边框区域。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void CalculateBorderRegion()
        {
            // This method produces _TextRectangle, _TextRectanglePath and _RoundedRectanglePath,
            // which every paint method reads.
            if (_IsInit == 0)
            {
                return;
            }

            if (string.IsNullOrEmpty(Text))
            {
                // With no text the rectangle has height 0, so the non-caption layouts below lower
                // the top edge by only 2.
                _TextRectangle = Rectangle.Empty;

                _TextRectanglePath = Renderer.GraphicsPathEmpty;
            }
            else
            {
                // For the usual zero-origin client area the label starts at (1,1) before layout
                // offsets are added.
                System.Drawing.Point pt = new Point(this.ClientRectangle.Top + 1, this.ClientRectangle.Left + 1);

                Size sz;

                // The fixed TextStyle.Size is used only when the label has a non-transparent
                // background and a non-empty size; otherwise the text is measured with the control
                // font.
                if (TextStyle.BackColor == Color.Transparent || TextStyle.Size == Size.Empty)
                {
                    sz = System.Windows.Forms.TextRenderer.MeasureText(this.Text, this.Font);

                    _TextRectangle = new Rectangle(pt, sz);
                }
                else
                {
                    _TextRectangle = new Rectangle(pt, TextStyle.Size);
                }

                // These are offsets from the start point. For example, with a client width of 200
                // and a label width of 60, Center adds 70 for X = 71 and Right adds 200 − 10 − 60
                // = 130 for X = 131. Custom replaces the location outright.
                switch (TextStyle.LayoutStyle)
                {
                    case GroupBoxTextLayoutStyle.Lelf:
                    case GroupBoxTextLayoutStyle.CaptionLelf:
                        _TextRectangle.X += 10;
                        break;
                    case GroupBoxTextLayoutStyle.Center:
                    case GroupBoxTextLayoutStyle.CaptionCenter:
                        _TextRectangle.X += (this.ClientRectangle.Width - _TextRectangle.Width) / 2;
                        break;
                    case GroupBoxTextLayoutStyle.Right:
                    case GroupBoxTextLayoutStyle.CaptionRight:
                        _TextRectangle.X += this.ClientRectangle.Right - 10 - _TextRectangle.Width;
                        break;
                    case GroupBoxTextLayoutStyle.Custom:
                        _TextRectangle.Location = TextStyle.Location;
                        break;
                }

                // Caption layouts are centered vertically in the band when it is taller than the
                // label. For example, caption 30 + border 1 with a label height of 15 gives Y +=
                // 8.
                if (CaptionHeight + BorderWidth > _TextRectangle.Height)
                {
                    if (TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.CaptionLelf ||
                        TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.CaptionCenter ||
                        TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.CaptionRight)
                        _TextRectangle.Y += (CaptionHeight + BorderWidth - _TextRectangle.Height) / 2;
                }

                // This path is used to fill the label background and to cut the label gap out of
                // the border.
                _TextRectanglePath = Renderer.CreateCornerPath((RectangleF)_TextRectangle, TextStyle.BorderRadius, TextStyle.BorderCornerMode);
            }

            var rect = (RectangleF)ClientRectangle;

            // Insetting by half the pen width keeps a wide stroke inside the control. For example,
            // width 4 on 200×100 gives X=2, Y=2, W=196, H=96.
            if (BorderWidth > 1)
            {
                rect.X += (BorderWidth / 2f);

                rect.Y += (BorderWidth / 2f);

                rect.Width -= BorderWidth;

                rect.Height -= BorderWidth;
            }

            // For non-caption layouts the top edge is lowered so the border line passes through
            // the middle of the label.
            if (
                TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Lelf ||
                TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Center ||
                TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Right
                )
            {
                // Integer halving applies here: a label height of 15 lowers the top by 7 + 2 = 9,
                // and the height shrinks by the same amount.
                rect.Y += _TextRectangle.Height / 2 + 2;

                rect.Height -= _TextRectangle.Height / 2 + 2;
            }

            // Shrinking by one pixel keeps the right and bottom strokes inside the client area.
            rect.Width -= 1;

            rect.Height -= 1;

            if (BorderRadius == 0)
            {
                _RoundedRectanglePath = Renderer.CreateCornerPath(rect, BorderRadius, BorderCornerMode.None);
            }
            else
            {
                _RoundedRectanglePath = Renderer.CreateCornerPath(rect, BorderRadius, BorderCornerMode);
            }
        }

        /// <summary>
        /// 绘制标题栏。
        /// </summary>
        /// <param name="g">要绘制到的Graphics对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void PaintCaption(Graphics g)
        {
            // A caption height of 0 skips everything here, including the BackColorInner fill.
            if (CaptionHeight == 0)
                return;

            SmoothingMode m = g.SmoothingMode;

            // Anti-aliasing is applied only for rounded corners, and the previous mode is restored
            // below.
            if (BorderRadius > 0)
                g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            System.Drawing.RectangleF oldClip = g.ClipBounds;

            // y is the bottom of the caption band. For example, Top 0, border 1 and caption 24
            // give y = 25.
            int y = (this.ClientRectangle.Top + BorderWidth + CaptionHeight);

            Rectangle rect;

            RectangleF innerRect;

            innerRect = new RectangleF(this.ClientRectangle.Left, y, this.ClientRectangle.Width, this.ClientRectangle.Bottom - y);

            // Excluding everything below y confines the rounded-path fill to the caption band.
            g.SetClip(innerRect, CombineMode.Exclude);

            switch (CaptionPaintStyle)
            {
                case BackgroundPaintStyle.SingleColor:
                    g.FillPath(Renderer.GetBrush(CaptionBackColor1), GraphicsPathRoundRect);
                    break;
                case BackgroundPaintStyle.LinearGradient1:
                    // The brush spans the whole client rectangle, so the gradient is laid out over
                    // the full control and the band shows only the part of it that falls inside.
                    using (LinearGradientBrush brush = new LinearGradientBrush(ClientRectangle, CaptionBackColor1, CaptionBackColor2,
                        this.LinearGradientAngle))
                    {
                        brush.Blend = _Blend1;

                        g.FillPath(brush, GraphicsPathRoundRect);
                    }
                    break;
                case BackgroundPaintStyle.LinearGradient2:
                    using (LinearGradientBrush brush = new LinearGradientBrush(ClientRectangle, CaptionBackColor1, CaptionBackColor2,
                        this.LinearGradientAngle))
                    {
                        brush.Blend = _Blend2;

                        g.FillPath(brush, GraphicsPathRoundRect);
                    }
                    break;
            }

            g.SetClip(oldClip);

            // The second pass excludes the caption band, including the border width, so
            // BackColorInner fills only the rounded area below it.
            rect = new Rectangle(this.ClientRectangle.Left, this.ClientRectangle.Top, this.ClientRectangle.Width, BorderWidth + CaptionHeight);

            g.SetClip(rect, CombineMode.Exclude);

            g.FillPath(Renderer.GetBrush(BackColorInner), GraphicsPathRoundRect);

            g.SetClip(oldClip);

            if (BorderRadius > 0)
                g.SmoothingMode = m;

            if (CaptionSplitLine)
            {
                // The split line is always 1 pixel wide and spans the full client width at y. It
                // is drawn after the clip is restored, so the rounded shape does not trim it.
                float borderWidth = 1;

                g.DrawLine(Renderer.GetPen(CaptionSplitLineColor, borderWidth), this.ClientRectangle.Left, y, this.ClientRectangle.Right, y);
            }
        }

        /// <summary>
        /// 绘制文本。
        /// </summary>
        /// <param name="g">要绘制到的Graphics对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void PaintText(Graphics g)
        {
            // No label is drawn when there is no text or the computed rectangle is degenerate.
            if (string.IsNullOrEmpty(Text) || _TextRectangle.Width <= 0 || _TextRectangle.Height <= 0)
                return;

            SmoothingMode m = g.SmoothingMode;

            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            // The label background is filled through its own corner path with anti-aliasing. The
            // previous smoothing mode is restored before the text is drawn.
            g.FillPath(Renderer.GetBrush(TextStyle.BackColor), _TextRectanglePath);

            g.SmoothingMode = m;

            Renderer.DrawText(g, this.Text, this.Font, (RectangleF)_TextRectangle, TextStyle.ForeColor, _TextFormatFlags);
        }
        /// <summary>
        /// These flags are set once in the constructor and used only by PaintText.
        /// </summary>
        TextFormatFlags _TextFormatFlags;

        /// <summary>
        /// 绘制边框。
        /// </summary>
        /// <param name="g">要绘制到的Graphics对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void PaintBorder(Graphics g)
        {
            // A width of 0 skips the border entirely.
            if (BorderWidth == 0)
                return;
            RectangleF rect = g.ClipBounds;
            // For the non-caption layouts the label shape is cut out of the clip, so the border
            // line breaks behind the text. Caption layouts leave the line intact.
            if (!string.IsNullOrEmpty(Text))
            {
                if (
                    TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Lelf ||
                    TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Center ||
                    TextStyle.LayoutStyle == GroupBoxTextLayoutStyle.Right
                    )
                    g.SetClip(_TextRectanglePath, CombineMode.Exclude);
            }

            Renderer.DrawBorder(g, GraphicsPathRoundRect, BorderColor, BorderWidth);

            // The clip is restored to the saved bounds so later drawing on this Graphics is not
            // cut.
            g.SetClip(rect);
        }

        /// <summary>
        /// 控件大小改变事件。
        /// </summary>
        /// <param name="e">包含事件数据的EventArgs对象。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            // The new size changes the border path and the centered or right-aligned label
            // position, so the shapes are recomputed. The recomputation is skipped before the
            // first paint or while the client area is empty.
            Refresh("Resize", true);
        }

        /// <summary>
        /// These blend profiles are applied to the gradient brushes in PaintCaption.
        /// </summary>
        Blend _Blend1 = new System.Drawing.Drawing2D.Blend();

        Blend _Blend2 = new System.Drawing.Drawing2D.Blend();

        /// <summary>
        /// 0 means no shapes are computed yet, 1 means they are computed but no self paint has
        /// completed that step, and 2 means PaintTransparentToTop runs on every self paint.
        /// </summary>
        int _IsInit = 0;

        BackgroundPaintStyle _CaptionPaintStyle = BackgroundPaintStyle.SingleColor;

        Color _CaptionSplitLineColor;

        Color _CaptionBackColor1;

        float _LinearGradientAngle = 0f;

        Color _CaptionBackColor2;

        Color _BackColorInner;

        int _BorderRadius;

        BorderCornerMode _BorderCornerMode;

        int _BorderWidth;

        Color _BorderColor;

        bool _CaptionSplitLine;
        int _CaptionHeight;
        /// <summary>
        /// This cached border outline is used for the background clip, the caption and inner fills,
        /// and the border stroke.
        /// </summary>
        GraphicsPath _RoundedRectanglePath = null;

        /// <summary>
        /// This label outline is used for the label fill and the border gap.
        /// </summary>
        GraphicsPath _TextRectanglePath = null;
        Rectangle _TextRectangle = Rectangle.Empty;

        GroupBoxTextStyle _TextStyle;

        /// <summary>
        /// This is true only while Refresh is running, to stop nested refreshes.
        /// </summary>
        bool _IsPerformRefresh = false;
        /// <summary>
        /// While this is true, Refresh ignores all requests; EndUpdate clears it.
        /// </summary>
        internal bool _IsSuspendedRefresh = false;
    }
}

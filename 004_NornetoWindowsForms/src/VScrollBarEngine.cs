/*
 * Draws and drives a vertical scroll thumb that floats over the right edge of an owner control,
 * and maps a document offset (Value) to a thumb offset (Top) in proportion. Initialize must run
 * first with the document height and the viewport rectangle. It derives Maximum, SliderHeight and
 * TopMax, then Redim rebuilds the rounded thumb path Bound, which hit-testing, drawing and
 * invalidation all share. The owner forwards its mouse events: MouseMoved hit-tests a press and
 * starts a drag, MouseOver either drags or updates hover and visibility, MouseUp ends the drag,
 * and MouseLeave hides the thumb. Draw fills Bound during the owner's paint.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 垂直滚动条
    /// </summary>
    public class VScrollBarEngine : IDisposable
    {

        #region 属性

        /// <summary>
        /// The control that gets invalidated and whose cursor is reset; every use checks it for
        /// null, so without an owner the engine still tracks state but never repaints.
        /// </summary>
        private Control owner;
        /// <summary>
        /// 指定滚动条需要依附的对象
        /// </summary>
        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner
        {
            get { return owner; }
            set { owner = value; }
        }


        private Color backColor;
        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的背景色。")]
        [DefaultValue(typeof(Color), "80, 105, 105, 105")]
        public Color BackColor
        {
            get { return backColor; }
            set
            {
                // Only a real change invalidates the whole owner; this color is used while States
                // is Normal.
                if (backColor != value)
                {
                    backColor = value;
                    if (Owner != null) Owner.Invalidate();
                }
            }
        }


        private Color backColorHover;
        /// <summary>
        /// 获取或设置控件鼠标悬停(热跟踪)时的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件鼠标悬停(热跟踪)时的背景色。")]
        [DefaultValue(typeof(Color), "120, 105, 105, 105")]
        public Color BackColorHover
        {
            get { return backColorHover; }
            set
            {
                // Only a real change repaints; this color is used for both the Hover and Pressed
                // states.
                if (backColorHover != value)
                {
                    backColorHover = value;
                    if (Owner != null) Owner.Invalidate();
                }
            }
        }


        /// <summary>
        /// Changed only by MouseOver (shown when the document is taller than the viewport) and
        /// MouseLeave (hidden); Draw, MouseMoved and MouseUp do nothing while it is false.
        /// </summary>
        private bool visible;
        /// <summary>
        /// 获取或设置一个值，该值指示滚动条是否可见
        /// </summary>
        public bool Visible
        {
            get { return visible; }
            private set { visible = value; }
        }


        /// <summary>
        /// Set by Initialize to DocumentHeight minus viewport height plus 1; a 1000-pixel document
        /// in a 200-pixel viewport gives 801.
        /// </summary>
        private int maximum;
        /// <summary>
        /// 获取或设置 Value 属性的上限
        /// </summary>
        public int Maximum
        {
            get { return maximum; }
            private set { maximum = value; }
        }


        private int minimum;
        /// <summary>
        /// 获取或设置 Value 属性的下限
        /// </summary>
        public int Minimum
        {
            get { return minimum; }
            private set { minimum = value; }
        }


        private int largeChange;
        /// <summary>
        /// 获取或设置 Value 属性的单击次数时滚动条将移动的值
        /// </summary>
        public int LargeChange
        {
            get { return largeChange; }
            private set { largeChange = value; }
        }


        /// <summary>
        /// Viewport height minus SliderHeight plus 1, so Top ranges over 0..TopMax; a 200-pixel
        /// viewport with a 40-pixel slider gives 161.
        /// </summary>
        private int topMax;
        /// <summary>
        /// 获取或设置 Top 属性的上限
        /// </summary>
        public int TopMax
        {
            get { return topMax; }
            private set { topMax = value; }
        }


        private int documentHeight;
        /// <summary>
        /// 获取或设置文档实际大小高度
        /// </summary>
        public int DocumentHeight
        {
            get { return documentHeight; }
            private set { documentHeight = value; }
        }


        private Rectangle scrollBounds;
        /// <summary>
        /// 获取或设置文档视口的大小
        /// </summary>
        public Rectangle ScrollBounds
        {
            get { return scrollBounds; }
            private set { scrollBounds = value; }
        }


        private int channelHeight;
        /// <summary>
        /// 获取或设置滚动条通道高度
        /// </summary>
        public int ChannelHeight
        {
            get { return channelHeight; }
            private set { channelHeight = value; }
        }


        private int sliderHeight;
        /// <summary>
        /// 获取或设置滚动块高度
        /// </summary>
        public int SliderHeight
        {
            get { return sliderHeight; }
            private set { sliderHeight = value; }
        }


        /// <summary>
        /// Fixed at 14 by Initialize; Redim also uses half of it for the corner.
        /// </summary>
        private int width;
        /// <summary>
        /// 获取或设置滚动条宽度
        /// </summary>
        public int Width
        {
            get { return width; }
            private set { width = value; }
        }


        /// <summary>
        /// Rounded thumb outline, replaced by Redim whenever Top or the layout changes; while it is
        /// still null every mouse handler, Draw and Invalidate return early.
        /// </summary>
        private GraphicsPath bound;
        /// <summary>
        /// 获取或设置滚动块边界
        /// </summary>
        internal GraphicsPath Bound
        {
            get { return bound; }
            private set { bound = value; }
        }


        private int value;
        /// <summary>
        /// 获取或设置滚动文档实际大小进度
        /// </summary>
        public int Value
        {
            get { return value; }
            set
            {
                // A zero Maximum would divide by zero below, so the value is ignored; otherwise
                // the input is clamped to 0..Maximum.
                if (Maximum == 0) return;
                if (value > Maximum) value = Maximum;
                if (value < 0) value = 0;

                if (this.value != value)
                {
                    this.value = value;
                    // Maps to the thumb position with truncation: Value 400 of Maximum 801 with
                    // TopMax 161 gives top 80. The field is assigned, not Top, so value is not
                    // recomputed from the truncated top.
                    top = (int)((float)this.value / (float)Maximum * TopMax);
                    Redim();
                    if (Owner != null) Owner.Invalidate();
                }
            }
        }


        private int top;
        /// <summary>
        /// 获取或设置滚动块的当前位置
        /// </summary>
        public int Top
        {
            get { return top; }
            set
            {
                // A zero TopMax would divide by zero below; the input is clamped to 0..TopMax.
                if (TopMax == 0) return;
                if (value > TopMax) value = TopMax;
                if (value < 0) value = 0;

                if (top != value)
                {
                    top = value;
                    // Inverse mapping: top 161 of TopMax 161 gives value 801, the end of the
                    // document.
                    this.value = (int)((float)top / (float)TopMax * Maximum);
                    Redim();
                    if (Owner != null) Owner.Invalidate();
                }
            }
        }

        #endregion


        #region 成员变量

        /// <summary>
        /// 鼠标是否在滚动块上按下
        /// </summary>
        bool mouseDown;

        /// <summary>
        /// 鼠标是否在滚动块上按下
        /// </summary>
        internal bool IsMouseDown
        {
            get { return mouseDown; }
            private set { mouseDown = value; }
        }

        /// <summary>
        /// 鼠标按下时的位置
        /// </summary>
        Point firstPoint;

        /// <summary>
        /// 鼠标按下时滚动块位置
        /// </summary>
        int firstTop;

        /// <summary>
        /// 鼠标前一刻的坐标
        /// </summary>
        Point currentPoint;

        private ShowStates states;
        /// <summary>
        /// 外观显示状态
        /// </summary>
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates States
        {
            get { return states; }
            set
            {
                // Only a change repaints, and only the thumb region through Invalidate.
                if (states != value)
                {
                    states = value;
                    Invalidate();
                }
            }
        }

        #endregion


        #region 构造函数 & 析构函数

        /// <summary>
        /// 垂直滚动条 默认构造函数
        /// </summary>
        public VScrollBarEngine()
        {

            // Alpha 80 and 120 over DimGray, matching the DefaultValue strings on the two color
            // properties.
            backColor = Color.FromArgb(80, Color.DimGray);
            backColorHover = Color.FromArgb(120, Color.DimGray);

        }

        /// <summary>
        /// 有参构造函数 
        /// </summary>
        /// <param name="owner"></param>
        public VScrollBarEngine(Control owner)
        {

            backColor = Color.FromArgb(80, Color.DimGray);
            backColorHover = Color.FromArgb(120, Color.DimGray);
            // Same defaults as the parameterless constructor; the owner can also be assigned later
            // through Owner.
            Owner = owner;

        }


        /// <summary>
        /// 释放资源
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 释放资源
        /// </summary>
        /// <param name="disposing"></param>
        protected virtual void Dispose(bool disposing)
        {
            // The thumb path is the only disposable resource held; nothing is freed when called
            // with false.
            if (disposing)
                if (Bound != null) Bound.Dispose();
        }

        #endregion


        #region 公开方法

        /// <summary>
        /// 检测成功 发生滚动事件
        /// </summary>
        /// <param name="a"></param>
        /// <returns></returns>
        internal bool MouseMoved(Point a)
        {
            // Acts as the press hit-test: a point inside a visible thumb starts a drag by
            // recording the press point and the Top at that moment, which MouseOver uses as the
            // drag origin. Returns true only for such a press.
            if (!Visible) return false;
            if (Bound == null) return false;

            if (Bound.IsVisible(a))
            {
                IsMouseDown = true;
                firstPoint = a;
                firstTop = Top;
                States = ShowStates.Pressed;

                return true;
            }
            return false;
        }

        /// <summary>
        /// 刷新 电平滚动条
        /// </summary>
        /// <param name="a">当前坐标</param>
        /// <returns></returns>
        internal bool MouseOver(Point a)
        {
            if (Bound == null) return false;
            currentPoint = a;
            // The offset is measured from the press point, not the previous move: pressing at Y 50
            // with Top 20 and moving to Y 70 sets Top 40, which the Top setter then clamps.
            if (IsMouseDown)
            {
                int move = currentPoint.Y - firstPoint.Y;
                if (move != 0)
                {
                    this.Top = firstTop + move;
                    // Returns true whenever the pointer moved vertically, even if clamping left
                    // Top unchanged.
                    return true;
                }
            }
            else
            {
                bool refreshCursor = false;

                // Outside a drag, visibility follows whether the document overflows the viewport,
                // so the thumb appears once the pointer moves over the owner.
                if (Visible != (DocumentHeight > ScrollBounds.Height))
                {
                    Visible = DocumentHeight > ScrollBounds.Height;
                    refreshCursor = true;
                }
                if (Bound.IsVisible(a))
                {
                    // If the state is already Hover but visibility just changed, the States setter
                    // will not repaint, so Invalidate is called directly.
                    if (States != ShowStates.Hover)
                        States = ShowStates.Hover;
                    else
                        if (refreshCursor) Invalidate();
                    // The cursor is reset to the default while over the thumb, and true tells the
                    // caller the pointer is on it.
                    if (Owner != null) Owner.Cursor = Cursors.Default;
                    return true;
                }
                else
                {
                    // Leaving the thumb drops Hover back to Normal, with the same direct repaint
                    // when only visibility changed.
                    if (States == ShowStates.Hover)
                        States = ShowStates.Normal;
                    else
                        if (refreshCursor) Invalidate();
                }
            }
            return false;
        }

        /// <summary>
        /// 电平滚动条 鼠标弹起 停止滚动
        /// </summary>
        internal void MouseUp()
        {
            // Clears the drag state; the resulting look depends on whether the last pointer
            // position seen by MouseOver is still inside the thumb.
            if (!Visible) return;
            if (Bound == null) return;

            IsMouseDown = false;
            firstPoint = Point.Empty;
            firstTop = 0;
            States = Bound.IsVisible(currentPoint) ? ShowStates.Hover : ShowStates.Normal;
        }

        /// <summary>
        /// 电平滚动条 鼠标离开
        /// </summary>
        internal void MouseLeave()
        {
            if (Bound == null) return;

            // Clears the remembered pointer and hides the thumb; the repaint comes from the States
            // setter if the state changes, otherwise from Invalidate when visibility changed.
            currentPoint = Point.Empty;
            bool refresh = false;
            if (Visible)
            {
                Visible = false;
                refresh = true;
            }
            if (States != ShowStates.Normal)
                States = ShowStates.Normal;
            else
                if (refresh)
                    Invalidate();
        }

        /// <summary>
        /// 初始化 电平滚动条
        /// </summary>
        /// <param name="documentHeight">文档实际高度</param>
        /// <param name="scrollBounds">文档可视区域</param>
        public void Initialize(int documentHeight, Rectangle scrollBounds)
        {
            // A zero document height would divide by zero below, so the previous layout is kept
            // untouched.
            if (documentHeight == 0) return;
            this.DocumentHeight = documentHeight;
            this.ScrollBounds = scrollBounds;

            Minimum = 0;
            // One page equals the viewport height.
            LargeChange = this.ScrollBounds.Height;
            Maximum = this.DocumentHeight - LargeChange + 1;
            ChannelHeight = this.ScrollBounds.Height;

            // The slider takes the viewport's share of the channel: 200 / 1000 * 200 gives 40; a
            // 10000-pixel document would give 4, raised to the 30-pixel floor.
            int height = (int)((float)ScrollBounds.Height / (float)this.DocumentHeight * ChannelHeight);
            if (height < 30) height = 30;
            SliderHeight = height;

            // With the 40-pixel slider in a 200-pixel viewport this is 161.
            TopMax = ScrollBounds.Height - SliderHeight + 1;

            Width = 14;

            // When the document shrinks, Value is clamped through its setter, which also remaps
            // top, redims and invalidates the owner.
            if (Value > Maximum) Value = Maximum;

            // TopMax may have changed, so the thumb position is mapped again from Value.
            if (Maximum > 0) top = (int)((float)this.value / (float)Maximum * TopMax);

            // Rebuilds the thumb path with the new sizes and position.
            Redim();

        }

        /// <summary>
        /// 绘制 电平滚动条
        /// </summary>
        /// <param name="g"></param>
        public void Draw(Graphics g)
        {
            // Nothing is drawn until MouseOver has made the thumb visible and a path exists.
            if (!Visible) return;
            if (Bound == null) return;
            
            // The caller's smoothing mode is saved and restored so anti-aliasing applies only to
            // the thumb; Normal uses BackColor, while Hover and Pressed use BackColorHover.
            var smoothingMode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.FillPath(Renderer.GetBrush(States == ShowStates.Normal ? BackColor : BackColorHover), Bound);
            g.SmoothingMode = smoothingMode;
        }

        /// <summary>
        /// 无效化滚动块区域
        /// </summary>
        public void Invalidate()
        {
            if (Bound == null) return;
            if (Owner == null) return;

            // Only the thumb's region is invalidated, with child controls excluded by false, and
            // the Region is disposed right after.
            using (var r = new Region(Bound))
            {
                Owner.Invalidate(r, false);
            }
        }

        #endregion


        #region 私有方法

        private void Redim()
        {
            // The rectangle hugs the viewport's right edge (x is Right minus 13 for width 14),
            // starts at ScrollBounds.Top plus Top, and passes half the width (7) to
            // CreateCornerPath with all corners selected.
            Bound = Renderer.CreateCornerPath(
                new Rectangle(
                    ScrollBounds.Right - (Width - 1),
                    ScrollBounds.Top + Top,
                    Width,
                    SliderHeight
                ),
                Width / 2, BorderCornerMode.All);
        }

        #endregion
    }
}

/*
 * Implements a borderless form that draws all of its own chrome: a caption strip with icon, title,
 * extra caption items and close/maximize/minimize buttons, an optional status bar, and a one-pixel
 * border. Property setters store the new value and call Refrush. Refrush either recomputes every
 * cached layout rectangle through RefreshRects and repaints the whole form, or repaints just one
 * rectangle. OnPaint then draws each area inside those cached rectangles. The mouse handlers keep
 * shared hover and press state (mouseOn_*, _isMouseDown, the press and current points), which the
 * draw methods read to choose button colours; a release on a button closes, maximizes, restores or
 * minimizes the form. WndProc answers WM_NCHITTEST for the corners and edges so the frameless
 * window can still be resized.
 */
using Microsoft.Win32;
using System;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Security.Permissions;
using System.Windows.Forms;
using Win32Api;

namespace Norneto.Windows.Forms
{
    public class FormBase : Form
    {
        #region 成员 字段

        /// <summary>
        /// Backing field for BorderColor; DrawForm strokes it around the whole client rectangle
        /// after everything else is painted.
        /// </summary>
        private Color boderColor;
        /// <summary>
        /// When true, a drag moves the form only if the left button went down inside captionRect;
        /// when false, a press anywhere outside the three buttons can drag it (see OnMouseMove).
        /// </summary>
        private bool releaseCapture;

        #region 成员 字段 - 提示

        /// <summary>
        /// Read only when the pointer first enters a caption button, so changing it needs no
        /// repaint.
        /// </summary>
        private bool showToolTips;
        /// <summary>
        /// Created at the end of the constructor, after InitializeComponent. It is hidden whenever
        /// hover ends or a button is released, and disposed in ReleaseResources.
        /// </summary>
        private GyToolTip toolTip;

        /// <summary>
        /// Captured the first time SetCursorHover runs with a non-default hover cursor, and
        /// restored whenever hover ends.
        /// </summary>
        internal Cursor cursorNormal;
        /// <summary>
        /// Cursor shown while the pointer is over any caption button; applied only through
        /// SetCursorHover.
        /// </summary>
        private Cursor cursorHover;

        #endregion

        #region 成员 字段 - Content

        /// <summary>
        /// Disposed in Dispose only when disposing is true and the field is non-null.
        /// </summary>
        private System.ComponentModel.IContainer components;

        #endregion

        #region 成员 字段 - Caption

        private Color captionBackColor;
        /// <summary>
        /// Created lazily by the CaptionItems getter, with this form passed to the collection.
        /// </summary>
        private CaptionItemCollection captionItems;
        /// <summary>
        /// Height of captionRect. The close and minimize buttons take the smaller of this and
        /// captionBoxHeight.
        /// </summary>
        private int captionHeight;

        private Font captionTextFont;
        private Color captionTextForeColor;

        private Color captionBoxForeColor;
        /// <summary>
        /// When true, OnPaint draws a one-pixel line along the bottom edge of captionRect.
        /// </summary>
        private bool captionSplitLine;
        private Color captionSplitLineColor;

        /// <summary>
        /// Together with captionShowText, selects one of four icon/text layouts in RefreshRects.
        /// </summary>
        private bool captionShowIcon;
        private bool captionShowText;

        #endregion

        #region 成员 字段 - Status

        /// <summary>
        /// Toggles whether RefreshRects builds statusRect and statusTextRect or leaves both empty;
        /// DrawStatus returns early when this is false.
        /// </summary>
        private bool statusShow;
        private int statusHeight;
        private Color statusBackColor;
        private Color statusForeColor;

        private Font statusFont;
        private string statusText;
        /// <summary>
        /// Offset of the status text from the left of statusRect.
        /// </summary>
        private int statusTextLeft;
        /// <summary>
        /// Zero means the status text fills the rest of the status bar width after statusTextLeft.
        /// </summary>
        private int statusTextWidth;
        private bool statusSplitLine;
        private Color statusSplitLineColor;

        #endregion

        #region 成员 字段 - 界面

        /// <summary>
        /// Spacing unit for the caption layout: the icon is inset by half of it (5) and the text is
        /// placed twice it (20) to the right of the icon's left edge.
        /// </summary>
        private const int CAP_SPACING = 10;
        /// <summary>
        /// Caption and status rectangles are inset by this on every side, so the border that
        /// DrawForm strokes along the client edge is not painted over.
        /// </summary>
        private const int BORDER_WIDTH = 1;

        private const int WM_NCLBUTTONDOWN = 0xA1;
        private const int HTCAPTION = 2;

        #endregion

        #region 成员 字段 - Caption

        /// <summary>
        /// Caption rectangles are recomputed only by RefreshRects. captionDragRect is the part of
        /// the caption to the left of the button strip, and the title text lives inside it.
        /// </summary>
        private Rectangle captionRect = Rectangle.Empty;
        private Rectangle captionDragRect = Rectangle.Empty;
        private Rectangle captionIconRect = Rectangle.Empty;
        private Rectangle captionTextRect = Rectangle.Empty;

        /// <summary>
        /// Used as the width of each caption button, so the buttons sit side by side leftward from
        /// the caption's right edge in 29-pixel steps.
        /// </summary>
        private int captionBoxLines = 29;
        /// <summary>
        /// Caps the close and minimize button height and sets the height of the band in which the
        /// icon is centred and the title text is laid out.
        /// </summary>
        private int captionBoxHeight = 35;

        /// <summary>
        /// The maximize and minimize rectangles are set to Rectangle.Empty when their box is off;
        /// an empty rectangle contains no point, so hit tests on hidden buttons always fail.
        /// </summary>
        private Rectangle closeBoxRect = Rectangle.Empty;
        private Rectangle maxBoxRect = Rectangle.Empty;
        private Rectangle minBoxRect = Rectangle.Empty;

        #endregion

        #region 成员 字段 - 实现固定尺寸窗体移动

        /// <summary>
        /// Six-pixel squares at each corner of the form, checked in ReCreateHandlerOnFlip before
        /// the edges so that corners give diagonal resizing.
        /// </summary>
        private Rectangle topLeftCornerRect = Rectangle.Empty;
        private Rectangle topRightCornerRect = Rectangle.Empty;
        private Rectangle bottomRightCornerRect = Rectangle.Empty;
        private Rectangle bottomLeftCornerRect = Rectangle.Empty;

        #endregion

        #region 成员 字段 - Status

        /// <summary>
        /// The status rectangle spans the full inset width at the bottom. The text rectangle starts
        /// statusTextLeft in from its left edge.
        /// </summary>
        private Rectangle statusRect = Rectangle.Empty;
        private Rectangle statusTextRect = Rectangle.Empty;

        #endregion

        #region 成员 字段 - 状态

        /// <summary>
        /// While true, Refrush returns at once, so property changes neither recompute layout nor
        /// invalidate. EndUpdate clears it and forces a full recompute.
        /// </summary>
        internal bool isUpdating;

        #endregion

        #region 成员 字段 - 鼠标处理

        /// <summary>
        /// Press state for the left button. The press point is reset to Point.Empty on every mouse
        /// up, and the current point is cleared on mouse leave.
        /// </summary>
        private bool _isMouseDown;
        private Point _mouseDownPoint;
        private Point _mouseCurentPoint;

        /// <summary>
        /// Set on a left-button release that began and ended inside the caption away from the
        /// buttons. OnDoubleClick consumes it.
        /// </summary>
        private bool doubleClick;
        /// <summary>
        /// Hover flags change only on enter and leave transitions in OnMouseMove. They are cleared
        /// on leave and on resize, and the button draw methods read them.
        /// </summary>
        private bool mouseOn_CloseBox;
        private bool mouseOn_MaximizeBox;
        private bool mouseOn_MinimizeBox;

        #endregion

        #endregion

        #region 属性

        /// <summary>
        /// 获取或设置窗口边框的样式。默认值为FormBorderStyle.None
        /// </summary>
        [Browsable(false)]
        public new FormBorderStyle FormBorderStyle
        {
            get
            {
                return base.FormBorderStyle;
            }
            set
            {
                // FormBorderStyle 始终设置为 None
                if (value != FormBorderStyle.None)
                {
                    // Any value other than None is coerced to None, so the native frame never
                    // returns and all chrome comes from this class, including through the
                    // designer.
                    value = FormBorderStyle.None;
                }
                base.FormBorderStyle = value;
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示是否应在窗体的标题栏中显示"最大化"按钮。
        /// </summary>
        public new bool MaximizeBox
        {
            get
            {
                return base.MaximizeBox;
            }
            set
            {
                base.MaximizeBox = value;
                // A full recompute is needed because adding or removing the maximize box shifts
                // the minimize box and the right end of captionDragRect.
                Refrush("MaximizeBox", true);
            }
        }
        /// <summary>
        /// 获取或设置一个值，该值指示是否应在窗体的标题栏中显示"最小化"按钮。
        /// </summary>
        public new bool MinimizeBox
        {
            get
            {
                return base.MinimizeBox;
            }
            set
            {
                base.MinimizeBox = value;
                Refrush("MinimizeBox", true);
            }
        }

        /// <summary>
        /// 获取或设置与此窗口关联的文本。  
        /// </summary>
        [Description("获取或设置与此窗口关联的文本。"), DefaultValue(""), Category("Norneto")]
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                // Assigning the same text does nothing. A change repaints only captionDragRect,
                // which holds the title; before layout has run that rectangle is empty, and the
                // whole form is repainted.
                if (base.Text != value)
                {
                    base.Text = value;
                    Refrush("FormTextChanged", this.captionDragRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置边框颜色。
        /// </summary>
        [Description("获取或设置边框颜色。"), DefaultValue(typeof(Color), "DarkGray"), Category("Norneto")]
        public Color BorderColor
        {
            get
            {
                return this.boderColor;
            }
            set
            {
                // Color.Equals also compares the colour's name and known-colour state, so a named
                // colour and an equal ARGB value count as different and still trigger a repaint.
                if (!this.boderColor.Equals(value))
                {
                    this.boderColor = value;
                    // Refrush is given no rectangle, so the whole form is invalidated; the border
                    // runs around the entire client area.
                    Refrush("BorderColorChanged", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置移动窗口的区域是Caption栏，false时区域是整个窗口。
        /// </summary>
        [Description("获取或设置移动窗口的区域是Caption栏，false时区域是整个窗口。"), DefaultValue(true), Category("Norneto")]
        public bool ReleaseCapture
        {
            get
            {
                return this.releaseCapture;
            }
            set
            {
                // Only stored; OnMouseMove reads it on every drag, so it takes effect on the next
                // mouse move.
                if (this.releaseCapture != value)
                {
                    this.releaseCapture = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示当鼠标悬停(热跟踪)在按钮上时，是否显示简短说明。
        /// 只影响Caption区的按钮
        /// </summary>
        [Description("获取或设置一个值，该值指示当鼠标悬停(热跟踪)在按钮上时，是否显示简短说明。"), DefaultValue(true), Category("Norneto")]
        public bool ShowToolTips
        {
            get
            {
                return this.showToolTips;
            }
            set
            {
                if (this.showToolTips != value)
                {
                    this.showToolTips = value;
                }
            }
        }

        /// <summary>
        /// 获取一个值，该值表示控件当前是否为设计模式。
        /// </summary>
        [Browsable(false)]
        public bool IsDesignMode
        {
            get
            {
                // GetService can find a designer host only once the form is sited. The
                // LicenseManager check also reports design time before siting, for example while
                // the constructor runs.
                return this.GetService(typeof(IDesignerHost)) != null
                    || LicenseManager.UsageMode == LicenseUsageMode.Designtime;
            }
        }

        /// <summary>
        /// 获取或设置Caption栏的背景颜色。
        /// </summary>
        [Description("获取或设置Caption栏的背景颜色。"), DefaultValue(typeof(Color), "52, 188, 223"), Category("Norneto")]
        public Color CaptionBackColor
        {
            get
            {
                return this.captionBackColor;
            }
            set
            {
                if (!this.captionBackColor.Equals(value))
                {
                    this.captionBackColor = value;
                    // Only the caption strip is repainted.
                    Refrush("CaptionBackColorChanged", this.captionRect, false);
                }
            }
        }

        /// <summary>
        /// 获取在Caption栏额外添加的图片或者文字的集合。
        /// </summary>
        [Description("获取在Caption栏额外添加的图片或者文字的集合。"), Category("Norneto"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public CaptionItemCollection CaptionItems
        {
            get
            {
                // OnPaint enumerates CaptionItems on every paint, so the collection exists after
                // the first paint even if no caller touched it.
                if (this.captionItems == null)
                {
                    this.captionItems = new CaptionItemCollection(this);
                }
                return this.captionItems;
            }
        }

        /// <summary>
        /// 获取或设置Caption栏高度。
        /// </summary>
        [Description("获取或设置Caption栏高度。"), DefaultValue(36), Category("Norneto")]
        public int CaptionHeight
        {
            get
            {
                return this.captionHeight;
            }
            set
            {
                if (this.captionHeight != value)
                {
                    this.captionHeight = value;
                    // Changing the height moves the button, drag, icon and text rectangles, so the
                    // layout is recomputed and the whole form repainted.
                    Refrush("CaptionHeightChanged", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置Caption栏显示文字的字体。
        /// </summary>
        [Description("获取或设置Caption栏显示文字的字体。"), DefaultValue(typeof(Font), @"微软雅黑, 10pt"), Category("Norneto")]
        public Font CaptionTextFont
        {
            get
            {
                return this.captionTextFont;
            }
            set
            {
                if (this.captionTextFont != value)
                {
                    this.captionTextFont = value;
                    // Only the title area inside captionDragRect is repainted.
                    Refrush("CaptionFontChanged", this.captionDragRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置Caption栏的Text文本的前景颜色。
        /// 只影响Text文字，不影响CaptionItems里面的文字
        /// </summary>
        [Description("获取或设置Caption栏的Text文本的前景颜色。"), DefaultValue(typeof(Color), "White"), Category("Norneto")]
        public Color CaptionTextForeColor
        {
            get
            {
                return this.captionTextForeColor;
            }
            set
            {
                if (!this.captionTextForeColor.Equals(value))
                {
                    this.captionTextForeColor = value;
                    // Affects only the title; caption items use their own TextForeColor.
                    Refrush("CaptionForeColorChanged", this.captionDragRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置关闭按钮等(如CloseBox)的前景颜色。
        /// </summary>
        [Description("获取或设置关闭按钮等(如CloseBox)的前景颜色。"), DefaultValue(typeof(Color), "White"), Category("Norneto")]
        public Color CaptionBoxForeColor
        {
            get
            {
                return this.captionBoxForeColor;
            }
            set
            {
                if (!this.captionBoxForeColor.Equals(value))
                {
                    this.captionBoxForeColor = value;
                    // Repaints the whole caption strip because the button glyphs lie at its right
                    // end.
                    Refrush("CaptionBoxForeColorChanged", this.captionRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置是否显示Caption栏分割线。
        /// </summary>
        [Description("获取或设置是否显示Caption栏分割线。"), DefaultValue(false), Category("Norneto")]
        public bool CaptionSplitLine
        {
            get
            {
                return this.captionSplitLine;
            }
            set
            {
                if (this.captionSplitLine != value)
                {
                    this.captionSplitLine = value;
                    // Passes no rectangle, so the whole form is repainted; the line sits just
                    // below captionRect.
                    Refrush("CaptionSplitLine", false);
                }
            }
        }
        /// <summary>
        /// 获取或设置Caption栏分割线颜色。
        /// </summary>
        [Description("获取或设置Caption栏分割线颜色。"), DefaultValue(typeof(Color), "DarkGray"), Category("Norneto")]
        public Color CaptionSplitLineColor
        {
            get
            {
                return this.captionSplitLineColor;
            }
            set
            {
                if (!this.captionSplitLineColor.Equals(value))
                {
                    this.captionSplitLineColor = value;
                    Refrush("CaptionSplitLineColor", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示是否显示图标。注：不使用原属性：ShowIcon。
        /// </summary>
        [Description("获取或设置一个值，该值指示是否显示图标。注：不使用原属性：ShowIcon。"), DefaultValue(true), Category("Norneto")]
        public bool ShowCaptionIcon
        {
            get
            {
                return this.captionShowIcon;
            }
            set
            {
                if (this.captionShowIcon != value)
                {
                    this.captionShowIcon = value;
                    // Showing or hiding the icon changes where the title text starts, so the
                    // rectangles are recomputed.
                    Refrush("ShowCaptionIcon", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示是否显示Text内容。
        /// </summary>
        [Description("获取或设置一个值，该值指示是否显示Text内容。"), DefaultValue(true), Category("Norneto")]
        public bool ShowCaptionText
        {
            get
            {
                return this.captionShowText;
            }
            set
            {
                if (this.captionShowText != value)
                {
                    this.captionShowText = value;
                    Refrush("ShowCaptionText", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置是否显示状态栏。
        /// </summary>
        [Description("获取或设置是否显示状态栏。"), DefaultValue(false), Category("Norneto")]
        public bool StatusShow
        {
            get
            {
                return this.statusShow;
            }
            set
            {
                if (this.statusShow != value)
                {
                    this.statusShow = value;
                    // Recomputes the layout so statusRect is built, or emptied, before the next
                    // paint.
                    Refrush("StatusShow", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏高度。
        /// </summary>
        [Description("获取或设置状态栏高度。"), DefaultValue(34), Category("Norneto")]
        public int StatusHeight
        {
            get
            {
                return this.statusHeight;
            }
            set
            {
                if (this.statusHeight != value)
                {
                    this.statusHeight = value;
                    // The status bar grows upward from the bottom border, so its top edge moves
                    // and the layout must be recomputed.
                    Refrush("StatusHeight", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置示状态栏的背景颜色。
        /// </summary>
        [Description("获取或设置示状态栏的背景颜色。"), DefaultValue(typeof(Color), "WhiteSmoke"), Category("Norneto")]
        public Color StatusBackColor
        {
            get
            {
                return this.statusBackColor;
            }
            set
            {
                if (!this.statusBackColor.Equals(value))
                {
                    this.statusBackColor = value;
                    // Repaints only the status bar.
                    Refrush("StatusBackColorChanged", this.statusRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏的前景颜色。
        /// </summary>
        [Description("获取或设置状态栏的前景颜色。"), DefaultValue(typeof(Color), "ControlText"), Category("Norneto")]
        public Color StatusForeColor
        {
            get
            {
                return this.statusForeColor;
            }
            set
            {
                if (!this.statusForeColor.Equals(value))
                {
                    this.statusForeColor = value;
                    // Repaints only the status text rectangle, since the colour affects just the
                    // text.
                    Refrush("StatusForeColorChanged", this.statusTextRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏显示文字的字体。
        /// </summary>
        [Description("获取或设置状态栏显示文字的字体。"), DefaultValue(typeof(Font), @"宋体, 9pt"), Category("Norneto")]
        public Font StatusFont
        {
            get
            {
                return this.statusFont;
            }
            set
            {
                if (this.statusFont != value)
                {
                    this.statusFont = value;
                    Refrush("StatusFontChanged", this.statusTextRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏文本。
        /// </summary>
        [Description("获取或设置状态栏文本。"), DefaultValue(null), Category("Norneto")]
        public string StatusText
        {
            get
            {
                return this.statusText;
            }
            set
            {
                // String inequality compares contents, so assigning an equal string does not
                // repaint.
                if (this.statusText != value)
                {
                    this.statusText = value;
                    Refrush("StatusTextChanged", this.statusTextRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏文本的Left值。
        /// </summary>
        [Description("获取或设置状态栏文本的Left值。"), DefaultValue(10), Category("Norneto")]
        public int StatusTextLeft
        {
            get
            {
                return this.statusTextLeft;
            }
            set
            {
                if (this.statusTextLeft != value)
                {
                    this.statusTextLeft = value;
                    // The text rectangle's left edge and default width both depend on this value,
                    // so the layout is recomputed.
                    Refrush("StatusTextLeftChanged", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏文本宽度(当设置为0时长度和状态栏长度一样)。
        /// </summary>
        [Description("获取或设置状态栏文本宽度(当设置为0时长度和状态栏长度一样)。"), DefaultValue(0), Category("Norneto")]
        public int StatusTextWidth
        {
            get
            {
                return this.statusTextWidth;
            }
            set
            {
                if (this.statusTextWidth != value)
                {
                    this.statusTextWidth = value;
                    // A value of zero makes RefreshRects size the text to the rest of the bar; any
                    // other value is used as the width.
                    Refrush("StatusTextWidthChanged", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置是否显示状态栏分割线。
        /// </summary>
        [Description("获取或设置是否显示状态栏分割线。"), DefaultValue(false), Category("Norneto")]
        public bool StatusSplitLine
        {
            get
            {
                return this.statusSplitLine;
            }
            set
            {
                if (this.statusSplitLine != value)
                {
                    this.statusSplitLine = value;
                    // The split line is drawn along the top of statusRect, so that rectangle is
                    // the one repainted.
                    Refrush("StatusSplitLine", this.statusRect, false);
                }
            }
        }

        /// <summary>
        /// 获取或设置状态栏栏分割线颜色。
        /// </summary>
        [Description("获取或设置状态栏栏分割线颜色。"), DefaultValue(typeof(Color), "DarkGray"), Category("Norneto")]
        public Color StatusSplitLineColor
        {
            get
            {
                return this.statusSplitLineColor;
            }
            set
            {
                if (!this.statusSplitLineColor.Equals(value))
                {
                    this.statusSplitLineColor = value;
                    Refrush("StatusSplitLineColor", this.statusRect, false);
                }
            }
        }

        #endregion

        /// <summary>
        /// The constructor sets paint styles, then field defaults, then designer-style settings,
        /// and creates the tool tip last.
        /// </summary>
        public FormBase()
        {
            // UserPaint with AllPaintingInWmPaint and double buffering lets OnPaint draw
            // everything into an off-screen buffer. ResizeRedraw repaints the whole client area on
            // every resize, which the edge-anchored layout needs.
            this.SetStyle(ControlStyles.UserPaint
                | ControlStyles.ResizeRedraw
                | ControlStyles.SupportsTransparentBackColor
                | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.DoubleBuffer
                | ControlStyles.OptimizedDoubleBuffer, true);
            // Opaque is off so the background is erased before OnPaint runs; areas this class does
            // not draw show BackColor.
            this.SetStyle(ControlStyles.Opaque, false);

            #region 成员 字段 初始化

            // These defaults match the DefaultValue attributes on the properties, so the designer
            // does not serialize unchanged values.
            boderColor = Color.DarkGray;
            releaseCapture = true;

            showToolTips = true;

            // Matches the "52, 188, 223" DefaultValue declared on CaptionBackColor.
            captionBackColor = Color.FromArgb(52, 188, 223);
            captionHeight = 36;

            captionTextFont = new Font("微软雅黑", 10f);
            captionTextForeColor = Color.White;

            captionBoxForeColor = Color.White;
            captionSplitLineColor = Color.DarkGray;

            captionShowIcon = true;
            captionShowText = true;

            statusHeight = 34;
            statusBackColor = Color.WhiteSmoke;
            statusForeColor = SystemColors.ControlText;

            statusFont = new Font("宋体", 9f);
            statusTextLeft = 10;
            statusSplitLineColor = Color.DarkGray;

            captionRect = Rectangle.Empty;
            captionDragRect = Rectangle.Empty;
            captionIconRect = Rectangle.Empty;
            captionTextRect = Rectangle.Empty;

            // Repeats the field initializers, so these values also hold for anything the
            // constructor body depends on.
            captionBoxLines = 29;
            captionBoxHeight = 35;

            closeBoxRect = Rectangle.Empty;
            maxBoxRect = Rectangle.Empty;
            minBoxRect = Rectangle.Empty;

            topLeftCornerRect = Rectangle.Empty;
            topRightCornerRect = Rectangle.Empty;
            bottomRightCornerRect = Rectangle.Empty;
            bottomLeftCornerRect = Rectangle.Empty;

            statusRect = Rectangle.Empty;
            statusTextRect = Rectangle.Empty;

            cursorHover = Cursors.Hand;

            #endregion

            // Runs after the defaults so that the Text and FormBorderStyle setters called in it
            // see initialized fields. The tool tip is created only afterwards, so code reached
            // from here cannot rely on toolTip.
            InitializeComponent();

            // The tool tip receives this form; OnMouseMove later activates it just below a hovered
            // button.
            this.toolTip = new GyToolTip(this);
        }

        /// <summary>
        /// Applies window defaults inside SuspendLayout/ResumeLayout. The 500x300 minimum size
        /// leaves room for the caption buttons and title.
        /// </summary>
        private void InitializeComponent()
        {
            this.SuspendLayout();

            #region 设置控件

            this.AutoScaleMode = AutoScaleMode.Inherit;

            this.BackColor = Color.White;
            this.ClientSize = new Size(1000, 600);

            this.DoubleBuffered = true;
            this.FormBorderStyle = FormBorderStyle.None;

            this.MinimumSize = new System.Drawing.Size(500, 300);
            this.Name = "FormBase";

            // 设置 控制 - 行为 - 边框
            this.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide;

            // 设置 控制 - 行为 - 窗口标题
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "Norneto.FormBase";

            #endregion

            this.ResumeLayout(false);
        }

        #region 成员 方法

        /// <summary>
        /// ReleaseResources runs on both the disposing and the finalizer path, before the base form
        /// is torn down.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            ReleaseResources();

            base.Dispose(disposing);
        }

        /// <summary>
        /// 释放窗体使用的资源。
        /// </summary>
        private void ReleaseResources()
        {
            if (this.captionItems != null)
            {
                this.captionItems.Dispose();
            }
            if (this.texture != null)
            {
                this.texture.Dispose();
            }
            if (this.captionTextFont != null)
            {
                this.captionTextFont.Dispose();
            }
            if (this.statusFont != null)
            {
                this.statusFont.Dispose();
            }
            if (this.toolTip != null)
            {
                this.toolTip.Dispose();
            }
        }

        #region 成员 方法 - 绘图

        /// <summary>
        /// The drawing order sets the layering: caption background first, then caption items over
        /// it, then icon, title and buttons, then the caption line and status bar, and the border
        /// last so it stays on top. Any exception is passed to Renderer.Exception instead of
        /// escaping the paint handler.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            try
            {
                this.DrawCaptionBackColor(g);
                this.DrawCaptionItemsArea(g);
                this.DrawIconArea(g);
                this.DrawCaptionTextArea(g);
                this.DrawButtonBox_CloseSymbol(g);
                this.DrawButtonBox_MaximizeSymbol(g);
                this.DrawButtonBox_MinimizeSymbol(g);

                if (this.CaptionSplitLine)
                {
                    float lineWidth = 1;
                    // Rectangle.Bottom is Top + Height, so the line lies one pixel below the
                    // filled caption strip and is not covered by the caption fill.
                    g.DrawLine(Renderer.GetPen(this.CaptionSplitLineColor, lineWidth), captionRect.Left, captionRect.Bottom, captionRect.Right, captionRect.Bottom);
                }

                this.DrawStatus(g);
                this.DrawForm(g);
            }
            catch (Exception ex)
            {
                Renderer.Exception(g, ex, this.BackColor);
            }
        }

        /// <summary>
        /// 重绘部分界面
        /// </summary>
        /// <param name="invalidateName"></param>
        /// <param name="refreshCaptionRect">是否重新计算区域的值</param>
        internal void Refrush(string invalidateName, bool refreshCaptionRect)
        {
            // Passes Rectangle.Empty, which makes the three-argument Refrush invalidate the whole
            // form.
            this.Refrush(invalidateName, Rectangle.Empty, refreshCaptionRect);
        }
        /// <summary>
        /// 界面某部分的样式改变后重绘窗体(CaptionItem 可画在 Caption 栏外，故整体重绘)。
        /// </summary>
        internal void SetFormStyle(FormStyle style, bool refreshCaptionRect)
        {
            // The enum value's name is used only as the label for the call.
            this.Refrush(style.ToString(), refreshCaptionRect);
        }
        /// <summary>
        /// Re-entrancy guard. It is true while Refrush works, so any Refrush triggered during the
        /// recompute or invalidation is dropped.
        /// </summary>
        private bool IsInvalidating = false;
        /// <summary>
        /// 重绘部分界面	
        /// </summary>
        /// <param name="invalidateName"></param>
        /// <param name="disposeRect">需要重绘的区域，为空时重绘整个窗体</param>
        /// <param name="refreshCaptionRect">是否重新计算区域的值</param>
        internal void Refrush(string invalidateName, Rectangle disposeRect, bool refreshCaptionRect)
        {
            // The early returns skip work during re-entrancy, inside BeginUpdate/EndUpdate, and
            // while the client area is empty. The next Refrush after a real resize repeats the
            // layout.
            if (IsInvalidating)
            {
                return;
            }
            if (this.isUpdating)
            {
                return;
            }
            if (this.ClientRectangle.IsEmpty)
            {
                return;
            }

            IsInvalidating = true;

            // The name only labels the call; it does not affect which area is repainted.
            if (string.IsNullOrEmpty(invalidateName))
            {
                invalidateName = "";
            }

            if (refreshCaptionRect)
            {
                this.RefreshRects();
            }

            // A recompute always repaints everything because any area may have moved. Without a
            // recompute, an empty rectangle also means the whole form; BorderColor relies on this.
            if (disposeRect == Rectangle.Empty || refreshCaptionRect == true)
            {
                this.Invalidate();
            }
            else
            {
                // Passing false leaves child controls alone, so only this form's own drawing in
                // that rectangle is redone.
                this.Invalidate(disposeRect, false);
            }

            IsInvalidating = false;
        }

        /// <summary>
        /// 暂停界面重绘。
        /// </summary>
        public void BeginUpdate()
        {
            // A single flag rather than a counter: one EndUpdate resumes drawing however many
            // BeginUpdate calls came before it.
            this.isUpdating = true;
        }

        /// <summary>
        /// 恢复界面重绘，并重新计算区域后刷新界面。
        /// </summary>
        public void EndUpdate()
        {
            this.isUpdating = false;
            // Property changes made during the pause skipped RefreshRects, so the layout is
            // rebuilt here before repainting.
            Refrush("EndUpdate", true);
        }

        /// <summary>
        /// 刷新各控件显示区域。
        /// </summary>
        private void RefreshRects()
        {
            #region 窗体区域矩形

            // Worked example with a 1000x600 client area: captionRect becomes (1,1,998,36),
            // leaving the outer pixel on each side for the border.
            int captionX = this.ClientRectangle.Left + BORDER_WIDTH;
            int captionY = this.ClientRectangle.Top + BORDER_WIDTH;
            int captionWidth = this.ClientRectangle.Width - BORDER_WIDTH * 2;
            int captionHeight = this.CaptionHeight;
            this.captionRect = new Rectangle(captionX, captionY, captionWidth, captionHeight);

            #endregion

            #region 按钮区域矩形

            int boxStandardLeft = this.captionRect.Right; // Close 按钮右边界值,Maximum & Minimum 起始值
            // With the default CaptionHeight of 36 this is 35. A 30-pixel caption would make the
            // close and minimize buttons 30 pixels tall.
            int boxBaseHeight = this.CaptionHeight < captionBoxHeight ? this.CaptionHeight : captionBoxHeight; // 设置按钮区域高度

            // 右上角关闭按钮
            captionX = this.captionRect.Right - captionBoxLines;
            captionY = this.captionRect.Top;
            // The close button is always built. For the 1000x600 example, Right is 999, so
            // closeBoxRect is (970,1,29,35).
            this.closeBoxRect = new Rectangle(captionX, captionY, captionBoxLines, boxBaseHeight);

            // 最大化按钮区域矩形
            if (this.MaximizeBox)
            {
                captionX = this.closeBoxRect.Left - captionBoxLines;
                captionY = this.captionRect.Top;
                // Continuing the example, the maximize button is (941,1,29,35). boxStandardLeft
                // moves to 941 so the drag area stops at this button.
                this.maxBoxRect = new Rectangle(captionX, captionY, captionBoxLines, this.captionBoxHeight);
                boxStandardLeft = this.maxBoxRect.Left;
            }
            else
            {
                this.maxBoxRect = Rectangle.Empty;
            }

            // 最小化按钮区域矩形
            if (this.MinimizeBox)
            {
                // The minimize button sits directly left of the maximize button when there is one,
                // otherwise left of the close button; in the example it is (912,1,29,35).
                captionX = this.MaximizeBox ? this.maxBoxRect.Left - captionBoxLines : this.closeBoxRect.Left - captionBoxLines;
                captionY = this.captionRect.Top;
                this.minBoxRect = new Rectangle(captionX, captionY, captionBoxLines, boxBaseHeight);
                boxStandardLeft = this.minBoxRect.Left;
            }
            else
            {
                this.minBoxRect = Rectangle.Empty;
            }

            // Spans from the caption's left edge to the leftmost button. In the example this is
            // (1,1,911,36), which holds the icon and the title.
            this.captionDragRect = new Rectangle(this.captionRect.Left, this.captionRect.Top, boxStandardLeft - this.captionRect.Left, this.captionRect.Height);

            #endregion

            #region 标题内容区域矩形

            if (this.captionShowIcon)
            {
                int size = 20;

                captionX = this.captionRect.Left + CAP_SPACING / 2;
                // The 20-pixel icon is centred in a captionBoxHeight-tall band rather than in the
                // full caption. In the example the icon rectangle is (6,8,20,20), because
                // (35-20)/2 = 7.
                captionY = this.captionDragRect.Top + (captionBoxHeight - size) / 2;
                this.captionIconRect = new Rectangle(captionX, captionY, size, size);

                if (this.captionShowText)
                {
                    // Twice CAP_SPACING equals the icon width, so the text starts right at the
                    // icon's right edge. In the example it is (26,1,886,35), since 911 - 25 = 886.
                    captionX = this.captionIconRect.Left + CAP_SPACING * 2;
                    captionY = this.captionDragRect.Top;
                    captionWidth = this.captionDragRect.Width - (CAP_SPACING * 2 + CAP_SPACING / 2);
                    this.captionTextRect = new Rectangle(captionX, captionY, captionWidth, captionBoxHeight);
                }
                else
                {
                    this.captionTextRect = Rectangle.Empty;
                }
            }
            else
            {
                this.captionIconRect = Rectangle.Empty;

                if (this.captionShowText)
                {
                    // Without an icon the text is inset by one CAP_SPACING, giving (11,1,901,35)
                    // in the example.
                    captionX = this.captionDragRect.Left + CAP_SPACING;
                    captionY = this.captionDragRect.Top;
                    captionWidth = this.captionDragRect.Width - CAP_SPACING;
                    this.captionTextRect = new Rectangle(captionX, captionY, captionWidth, captionBoxHeight);
                }
                else
                {
                    this.captionTextRect = Rectangle.Empty;
                }
            }
            #endregion

            #region 状态区域矩形

            if (this.StatusShow)
            {
                captionX = this.ClientRectangle.Left + BORDER_WIDTH;
                // The status bar is laid out upward from the bottom border. For a 600-pixel client
                // area and the default 34-pixel height the top is 600-1-34 = 565.
                captionY = this.ClientRectangle.Bottom - BORDER_WIDTH - this.statusHeight;
                captionWidth = this.ClientRectangle.Width - BORDER_WIDTH * 2;
                captionHeight = this.statusHeight;

                this.statusRect = new Rectangle(captionX, captionY, captionWidth, captionHeight);
                // When StatusTextWidth is 0 the text fills the rest of the bar. In the example
                // with defaults this is (11,565,988,34).
                this.statusTextRect = new Rectangle(captionX + this.StatusTextLeft, captionY, this.StatusTextWidth == 0 ? captionWidth - this.StatusTextLeft : this.StatusTextWidth, captionHeight);
            }
            else
            {
                this.statusRect = Rectangle.Empty;
                this.statusTextRect = Rectangle.Empty;
            }

            #endregion

            #region 窗体区域矩形_锚点

            // These squares use form coordinates (this.Width and this.Height). With no border they
            // coincide with the client coordinates ReCreateHandlerOnFlip tests against; a
            // 1000-wide form puts the top-right square at (994,0).
            const int ANCHOR_WIDTH = 6;
            this.topLeftCornerRect = new Rectangle(0, 0, ANCHOR_WIDTH, ANCHOR_WIDTH);
            this.topRightCornerRect = new Rectangle(this.Width - ANCHOR_WIDTH, 0, ANCHOR_WIDTH, ANCHOR_WIDTH);
            this.bottomRightCornerRect = new Rectangle(this.Width - ANCHOR_WIDTH, this.Height - ANCHOR_WIDTH, ANCHOR_WIDTH, ANCHOR_WIDTH);
            this.bottomLeftCornerRect = new Rectangle(0, this.Height - ANCHOR_WIDTH, ANCHOR_WIDTH, ANCHOR_WIDTH);

            #endregion
        }

        /// <summary>
        /// 绘制Caption区域背景色。
        /// </summary>
        private void DrawCaptionBackColor(Graphics g)
        {
            // ClipBounds is the area being repainted. Drawing is skipped when the caption lies
            // outside it, and the previous clip is restored so later draw steps are not confined
            // to the caption.
            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(captionRect))
            {
                g.SetClip(captionRect);
                g.FillRectangle(Renderer.GetBrush(this.CaptionBackColor), captionRect);
                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// Holds the brush most recently created by CreateTextureBrush; ReleaseResources disposes
        /// it.
        /// </summary>
        private TextureBrush texture;
        /// <summary>
        /// 绘制Caption区域额外添加的图像区域。
        /// </summary>
        private void DrawCaptionItemsArea(Graphics g)
        {
            // The clip is captured once before the loop and restored after each item that narrowed
            // it to the caption.
            RectangleF oldClipRect = g.ClipBounds;
            bool hadSetClip = false;

            foreach (CaptionItem item in this.CaptionItems)
            {
                // Items with neither an image nor text are skipped entirely.
                if (item.Image == null && String.IsNullOrEmpty(item.Text))
                {
                    continue;
                }

                hadSetClip = false;
                // Only items with ClipArea Caption are confined to the caption. Other items may
                // paint anywhere on the form, which is why SetFormStyle repaints the whole form.
                if (item.ClipArea == CaptionClipArea.Caption)
                {
                    hadSetClip = true;
                    g.SetClip(captionRect);
                }

                Size itemSize = item.Size;
                // With no size set, the image is drawn at its natural size at Location, and any
                // text is drawn starting at Location without centring.
                if (itemSize.IsEmpty) // 必要情况大小设置为image的大小
                {
                    if (item.Image != null)
                    {
                        g.DrawImage(item.Image, item.Location.X, item.Location.Y, item.Image.Width, item.Image.Height);

                        // ImageFillRight stretches the image's right edge to the client's right
                        // edge. For example, a 200-pixel image at X 100 on a 1000-pixel client
                        // fills from X 300 with width 700.
                        if (item.ImageFillRight == true && item.Location.X + item.Image.Size.Width < this.ClientRectangle.Width)
                        {
                            using (TextureBrush tBrush = CreateTextureBrush(item.Image))
                            {
                                g.FillRectangle(
                                    tBrush,
                                    item.Location.X + item.Image.Size.Width,
                                    item.Location.Y,
                                    this.ClientRectangle.Width - item.Location.X - item.Image.Size.Width,
                                    item.Image.Size.Height);
                            }
                        }
                    }

                    if (!String.IsNullOrEmpty(item.Text))
                    {
                        TextFormatFlags flags = TextFormatFlags.PreserveGraphicsClipping;
                        flags |= TextFormatFlags.NoPrefix;// NoPrefix：忽略工程的“与”前缀。
                        // An item without its own font falls back to CaptionTextFont.
                        Renderer.DrawText(g, item.Text, item.TextFont == null ? this.CaptionTextFont : item.TextFont,
                            item.Location, item.TextForeColor, flags);
                    }
                }
                else // 大小根据item中的设置属性
                {
                    // With a size set, the image is fitted into the item rectangle by
                    // Renderer.ImageFillRect and the text is centred both ways within it.
                    Rectangle rect = new Rectangle(item.Location, item.Size);

                    // 图片填充
                    if (item.Image != null)
                    {
                        Renderer.ImageFillRect(g, rect, item.Image, (byte)3);
                    }
                    // 文字
                    if (!String.IsNullOrEmpty(item.Text))
                    {
                        TextFormatFlags flags = TextFormatFlags.PreserveGraphicsClipping;
                        flags |= TextFormatFlags.NoPrefix;// NoPrefix：忽略工程的“与”前缀。
                        flags |= TextFormatFlags.VerticalCenter;
                        flags |= TextFormatFlags.HorizontalCenter;
                        Renderer.DrawText(g, item.Text, item.TextFont == null ? this.CaptionTextFont : item.TextFont,
                            rect, item.TextForeColor, flags);
                    }
                }

                if (hadSetClip)
                {
                    g.SetClip(oldClipRect);
                }
            }

        }

        /// <summary>
        /// 纹理画刷
        /// </summary>
        /// <param name="img">填充纹理的Bitmap图片。</param>
        private TextureBrush CreateTextureBrush(Bitmap img)
        {
            // Clones only the rightmost one-pixel column of the image as 64-bit premultiplied
            // ARGB. Tiling that column repeats the image's edge colours across the fill, and the
            // clone is disposed when the using block ends.
            using (Image wrapmodetile = img.Clone(
                 new Rectangle(img.Size.Width - 1, 0, 1, img.Size.Height),
                 System.Drawing.Imaging.PixelFormat.Format64bppPArgb))
            {
                texture = new TextureBrush(wrapmodetile);
                texture.WrapMode = System.Drawing.Drawing2D.WrapMode.TileFlipXY;
            }
            return texture;
        }

        /// <summary>
        /// 绘制Caption区域Icon区域。
        /// </summary>
        private void DrawIconArea(Graphics g)
        {
            // Nothing is drawn when the icon is hidden or the form has no Icon.
            if (!this.ShowCaptionIcon || null == this.Icon)
            {
                return;
            }

            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(captionIconRect))
            {
                g.SetClip(captionIconRect);
                // Converts the form icon to a fresh bitmap on each paint and scales it into the
                // 20x20 icon rectangle; the bitmap is disposed right after drawing.
                using (Bitmap bmp = this.Icon.ToBitmap())
                {
                    g.DrawImage(bmp, captionIconRect);
                }
                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制Caption区域标题区域。
        /// </summary>
        private void DrawCaptionTextArea(Graphics g)
        {
            // A width of 0 occurs when ShowCaptionText was false at layout time, so
            // captionTextRect is empty.
            if (!this.ShowCaptionText || string.IsNullOrEmpty(this.Text) || captionTextRect.Width == 0)
            {
                return;
            }

            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(captionTextRect))
            {
                g.SetClip(captionTextRect);

                // The title is left-aligned and vertically centred within the 35-pixel-tall text
                // band.
                TextFormatFlags flags = TextFormatFlags.PreserveGraphicsClipping;
                flags |= TextFormatFlags.NoPrefix;
                flags |= TextFormatFlags.NoPrefix;

                flags |= TextFormatFlags.VerticalCenter;

                Renderer.DrawText(g, this.Text, this.CaptionTextFont, captionTextRect, this.CaptionTextForeColor, flags);

                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制Caption区域关闭按钮。
        /// </summary>
        private void DrawButtonBox_CloseSymbol(Graphics g)
        {
            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(closeBoxRect))
            {
                g.SetClip(closeBoxRect);
                // There are three looks. Pressed applies only while both the press point and the
                // current pointer are inside the button, and uses a deeper red with the glyph
                // shifted down one pixel. Hovered uses a lighter red. Otherwise only the glyph is
                // drawn, in CaptionBoxForeColor.
                if (mouseOn_CloseBox)
                {
                    // 当鼠标按下-- 按钮采用红色背景显示，使用白色X图标
                    if (_isMouseDown && closeBoxRect.Contains(_mouseDownPoint) && closeBoxRect.Contains(_mouseCurentPoint))
                    {
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(221, 6, 6)), closeBoxRect);
                        // Rectangle is a struct, so shifting this copy leaves closeBoxRect
                        // unchanged for hit testing.
                        Rectangle closeBoxFly = closeBoxRect;
                        closeBoxFly.Y += 1;
                        Renderer.DrawCloseBox(g, closeBoxFly, Color.White);
                    }
                    else
                    {
                        // 当鼠标在按钮有停留--按钮采用红色背景显示，使用白色X图标
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(250, 50, 50)), closeBoxRect);
                        Renderer.DrawCloseBox(g, closeBoxRect, Color.White);
                    }
                }
                else
                {
                    // 当鼠标未在按钮停留,绘制关闭按钮
                    Renderer.DrawCloseBox(g, closeBoxRect, CaptionBoxForeColor);
                }

                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制Caption区域最大化按钮。
        /// </summary>
        private void DrawButtonBox_MaximizeSymbol(Graphics g)
        {
            if (!this.MaximizeBox)
            {
                return;
            }

            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(maxBoxRect))
            {
                g.SetClip(maxBoxRect);
                // Maximize uses semi-transparent DimGray over the caption colour: alpha 100 when
                // pressed and 60 when hovered, with the glyph shifted down one pixel while
                // pressed.
                if (mouseOn_MaximizeBox)
                {
                    if (_isMouseDown && maxBoxRect.Contains(_mouseDownPoint) && maxBoxRect.Contains(_mouseCurentPoint))
                    {
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(100, Color.DimGray)), maxBoxRect);
                        Rectangle maxBoxFly = maxBoxRect;
                        maxBoxFly.Y += 1;
                        Renderer.DrawMaximizeBox(g, maxBoxFly, captionBoxForeColor);

                    }
                    else
                    {
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), maxBoxRect);
                        Renderer.DrawMaximizeBox(g, maxBoxRect, captionBoxForeColor);
                    }
                }
                else
                {
                    Renderer.DrawMaximizeBox(g, maxBoxRect, captionBoxForeColor);
                }

                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制Caption区域最小化按钮。
        /// </summary>
        private void DrawButtonBox_MinimizeSymbol(Graphics g)
        {
            if (!this.MinimizeBox)
            {
                return;
            }

            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(minBoxRect))
            {
                g.SetClip(minBoxRect);
                // Uses the same pressed, hovered and normal logic and colours as the maximize
                // button.
                if (mouseOn_MinimizeBox)
                {
                    if (_isMouseDown && minBoxRect.Contains(_mouseDownPoint) && minBoxRect.Contains(_mouseCurentPoint))
                    {
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(100, Color.DimGray)), minBoxRect);
                        Rectangle minBoxFly = minBoxRect;
                        minBoxFly.Y += 1;
                        Renderer.DrawMinimizeBox(g, minBoxFly, captionBoxForeColor);

                    }
                    else
                    {
                        g.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), minBoxRect);
                        Renderer.DrawMinimizeBox(g, minBoxRect, captionBoxForeColor);
                    }
                }
                else
                {
                    Renderer.DrawMinimizeBox(g, minBoxRect, captionBoxForeColor);
                }

                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制状态栏
        /// </summary>
        /// <param name="g"></param>
        private void DrawStatus(Graphics g)
        {
            // Only the bar is filled. WordEllipsis trims status text that is too long for
            // statusTextRect.
            if (!this.StatusShow)
            {
                return;
            }

            RectangleF oldClipRect = g.ClipBounds;
            if (oldClipRect.IntersectsWith(statusRect))
            {
                g.SetClip(statusRect);
                g.FillRectangle(Renderer.GetBrush(this.StatusBackColor), statusRect);

                TextFormatFlags flags = TextFormatFlags.WordEllipsis;
                flags |= TextFormatFlags.PreserveGraphicsClipping;
                flags |= TextFormatFlags.NoPrefix;
                flags |= TextFormatFlags.NoPrefix;
                flags |= TextFormatFlags.VerticalCenter;
                Renderer.DrawText(g, this.StatusText, this.StatusFont, statusTextRect, this.StatusForeColor, flags);

                if (this.StatusSplitLine)
                {
                    float lineWidth = 1;
                    // The split line runs along the top of the bar, separating it from the content
                    // above.
                    g.DrawLine(Renderer.GetPen(this.StatusSplitLineColor, lineWidth), statusRect.Left, statusRect.Top, statusRect.Right, statusRect.Top);
                }

                g.SetClip(oldClipRect);
            }
        }

        /// <summary>
        /// 绘制窗体边框
        /// </summary>
        /// <param name="g"></param>
        private void DrawForm(Graphics g)
        {
            // Drawn last in OnPaint so the border sits over the caption and status fills at the
            // edges.
            Renderer.DrawControlBorder(g, this.ClientRectangle, this.BorderColor, BORDER_WIDTH);
        }

        #endregion

        #region 成员 方法 - 透明窗口

        /// <summary>
        /// When DWM composition is off, the CS_DROPSHADOW class style asks Windows to draw a shadow
        /// under this frameless window.
        /// </summary>
        protected override CreateParams CreateParams
        {
            get
            {
                CreateParams ret = base.CreateParams;
                if (!this.CheckAeroEnabled())
                {
                    ret.ClassStyle |= NativeConstants.CS_DROPSHADOW;
                }
                return ret;
            }
        }

        /// <summary>
        /// 判断系统是否支持Aero
        /// </summary>
        private bool CheckAeroEnabled()
        {
            // Before Windows Vista (major version below 6) the DWM call is not made and false is
            // returned. Otherwise DwmIsCompositionEnabled writes 1 into enabled when composition
            // is on.
            OperatingSystem os = Environment.OSVersion;
            // 对于Vista或者XP！.Major = 5 
            if (os.Platform == PlatformID.Win32NT && os.Version.Major >= 6)
            {
                int enabled = 0;
                NativeMethods.DwmIsCompositionEnabled(ref enabled);
                return enabled == 1;
            }
            return false;
        }

        #endregion

        #region 重载方法 - 鼠标处理

        [SecurityPermission(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
        protected override void WndProc(ref Message m)
        {
            // Hit testing is intercepted only when MaximizeBox is true, so a form without a
            // maximize box cannot be resized from its edges. When the helper sets a result, the
            // base handler is skipped and Windows uses that hit code.
            if (this.MaximizeBox && m.Msg == (int)NativeConstants.WM_NCHITTEST)
            {
                if (ReCreateHandlerOnFlip(ref m))
                {
                    return;
                }
            }
            base.WndProc(ref m);
        }

        #region 窗体可调整大小--自定义窗体可拉伸

        /// <summary>
        /// 窗体可调整大小--2011.10.20 
        /// 算法：根据鼠标处于窗体的区域值，给控件赋值矩形
        /// </summary>
        private bool ReCreateHandlerOnFlip(ref Message m)
        {
            if (!this.MaximizeBox)
            {
                return false;
            }
            // A maximized form reports no resize zones.
            if (this.WindowState == FormWindowState.Maximized)
            {
                return false;
            }

            // WM_NCHITTEST carries the pointer's screen position in the low and high words of
            // LParam; it is converted to client coordinates before testing.
            Point p = this.PointToClient(new Point(NativeMethods.LoWord(m.LParam), NativeMethods.HiWord(m.LParam)));
            // Corners are tested before edges, so the six-pixel corner squares give diagonal
            // resizing.
            if (topLeftCornerRect.Contains(p))
            {
                m.Result = (IntPtr)NativeConstants.HTTOPLEFT;
                return true;
            }
            if (topRightCornerRect.Contains(p))
            {
                m.Result = (IntPtr)NativeConstants.HTTOPRIGHT;
                return true;
            }
            if (bottomRightCornerRect.Contains(p))
            {
                m.Result = (IntPtr)NativeConstants.HTBOTTOMRIGHT;
                return true;
            }
            if (bottomLeftCornerRect.Contains(p))
            {
                m.Result = (IntPtr)NativeConstants.HTBOTTOMLEFT;
                return true;
            }

            #region 通过矩形特征判断鼠标状态

            // Each edge zone covers 2 pixels either side of the client edge. With a width of 1000,
            // X from -2 to 2 gives HTLEFT and X from 998 to 1002 gives HTRIGHT.
            const int SIZE_LINE = 2;

            // 左
            if (p.X >= this.ClientRectangle.Left - SIZE_LINE)
            {
                if (p.X <= this.ClientRectangle.Left + SIZE_LINE)
                {
                    m.Result = (IntPtr)NativeConstants.HTLEFT;
                    return true;
                }
            }
            // 右
            if (p.X >= this.ClientRectangle.Right - SIZE_LINE)
            {
                if (p.X <= this.ClientRectangle.Right + SIZE_LINE)
                {
                    m.Result = (IntPtr)NativeConstants.HTRIGHT;
                    return true;
                }
            }
            // 上
            if (p.Y >= this.ClientRectangle.Top - SIZE_LINE)
            {
                if (p.Y <= this.ClientRectangle.Top + SIZE_LINE)
                {
                    m.Result = (IntPtr)NativeConstants.HTTOP;
                    return true;
                }
            }
            // 下
            if (p.Y >= this.ClientRectangle.Bottom - SIZE_LINE)
            {
                if (p.Y <= this.ClientRectangle.Bottom + SIZE_LINE)
                {
                    m.Result = (IntPtr)NativeConstants.HTBOTTOM;
                    return true;
                }
            }

            #endregion

            // Returning false lets the base handler do its normal hit test, so ordinary mouse
            // messages still reach the OnMouse handlers.
            return false;
        }

        #endregion

        /// <summary>
        /// Only stored; SetCursorHover applies it on the next hover change. Cursors.Default turns
        /// cursor switching off.
        /// </summary>
        [DefaultValue(typeof(Cursor), "Hand"), Category("Norneto")]
        [Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。")]
        public Cursor CursorHover
        {
            get
            {
                return this.cursorHover;
            }
            set
            {
                if (this.cursorHover != value)
                {
                    this.cursorHover = value;
                }
            }
        }

        /// <summary>
        /// Records the press for the left button and repaints a button under the pointer so its
        /// pressed look appears. Hidden buttons have empty rectangles and never match.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            Point currentPoint = new Point(e.X, e.Y);
            if (e.Button == MouseButtons.Left)
            {
                _isMouseDown = true;
                _mouseDownPoint = currentPoint;

                if (closeBoxRect.Contains(currentPoint))
                {
                    // The string passed is only a label; the rectangle decides what is repainted.
                    Refrush("closeBoxRect", closeBoxRect, false);
                }
                if (maxBoxRect.Contains(currentPoint))
                {
                    Refrush("closeBoxRect", maxBoxRect, false);
                }
                if (minBoxRect.Contains(currentPoint))
                {
                    Refrush("closeBoxRect", minBoxRect, false);
                }
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            // Stored before anything else, because the button draw methods compare this point with
            // the press point to decide on the pressed look.
            this._mouseCurentPoint = new Point(e.X, e.Y);
            {
                #region 窗体可调整大小--2011.10.20
                // Example: with the form at (200,200), a press at (100,10) and the pointer now at
                // (130,15), the new location is (230,205). The press point stays under the pointer
                // as the form moves.
                if (e.Button == MouseButtons.Left)
                {
                    // 控制窗体移动
                    if ((this.ReleaseCapture && this.captionRect.Contains(_mouseDownPoint)) || !this.ReleaseCapture)
                    {
                        // A press that started on any button never drags, and a maximized form is
                        // not moved.
                        if (!closeBoxRect.Contains(_mouseDownPoint) && !maxBoxRect.Contains(_mouseDownPoint)
    && !minBoxRect.Contains(_mouseDownPoint) && this.WindowState != FormWindowState.Maximized)
                        {
                            // The user32 move loop (ReleaseCapture, WM_NCLBUTTONDOWN) is not there under Mono:
                            // the form follows the mouse, keeping the press point under it.
                            this.Location = new Point(this.Left + e.X - _mouseDownPoint.X, this.Top + e.Y - _mouseDownPoint.Y);
                            // Returning here skips the hover bookkeeping while a drag is under
                            // way.
                            return;
                        }
                    }
                }
                #endregion

                #region 通过矩形特征判断鼠标状态而予以显示重绘界面

                // Hover states update only while no button is held, so they stay frozen during a
                // press.
                if (e.Button != MouseButtons.None)
                {
                    return;
                }

                #region 关闭按钮区域

                // Repaints and the tool tip happen only on transitions, not on every move. The tip
                // appears 2 pixels below the button's lower edge.
                if (this.closeBoxRect.Contains(this._mouseCurentPoint))
                {
                    if (!mouseOn_CloseBox)
                    {
                        mouseOn_CloseBox = true;
                        Refrush("closeBoxRect", closeBoxRect, false);
                        // 显示Tips
                        if (this.ShowToolTips)
                        {
                            // Hiding first makes a tip left from a neighbouring button get
                            // replaced rather than stacked.
                            toolTip.Hide();
                            toolTip.Activate("关闭", new Point(closeBoxRect.Left, closeBoxRect.Bottom + 2));
                        }
                    }
                }
                else
                {
                    if (mouseOn_CloseBox)
                    {
                        mouseOn_CloseBox = false;
                        Refrush("closeBoxRect", closeBoxRect, false);
                    }
                }

                #endregion

                #region 最大化按钮区域

                if (this.maxBoxRect.Contains(this._mouseCurentPoint))
                {
                    if (!mouseOn_MaximizeBox)
                    {
                        mouseOn_MaximizeBox = true;
                        Refrush("maxBoxRect", maxBoxRect, false);
                        // 显示Tips
                        if (this.ShowToolTips)
                        {
                            toolTip.Hide();
                            toolTip.Activate("最大化", new Point(maxBoxRect.Left, maxBoxRect.Bottom + 2));
                        }
                    }
                }
                else
                {
                    if (mouseOn_MaximizeBox)
                    {
                        mouseOn_MaximizeBox = false;
                        Refrush("maxBoxRect", maxBoxRect, false);
                    }
                }

                #endregion

                #region 最小化按钮区域

                if (this.minBoxRect.Contains(this._mouseCurentPoint))
                {
                    if (!mouseOn_MinimizeBox)
                    {
                        mouseOn_MinimizeBox = true;
                        Refrush("minBoxRect", minBoxRect, false);
                        //显示Tips
                        if (this.ShowToolTips)
                        {
                            toolTip.Hide();
                            toolTip.Activate("最小化", new Point(minBoxRect.Left, minBoxRect.Bottom + 2));
                        }
                    }
                }
                else
                {
                    if (mouseOn_MinimizeBox)
                    {
                        mouseOn_MinimizeBox = false;
                        Refrush("minBoxRect", minBoxRect, false);
                    }
                }

                #endregion

                // Switches to CursorHover while over any button. A false argument also hides the
                // tool tip.
                this.SetCursorHover(mouseOn_CloseBox || mouseOn_MaximizeBox || mouseOn_MinimizeBox);

                #endregion
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            Point currentPoint = new Point(e.X, e.Y);
            {
                if (e.Button == MouseButtons.Left)
                {
                    this._isMouseDown = false;
                    // Evaluated on every left release. OnDoubleClick acts only if this is true, so
                    // double-clicking toggles maximize only when the click was pressed and
                    // released inside the caption and away from the buttons.
                    this.doubleClick = this.captionRect.Contains(currentPoint)
                        && this.captionRect.Contains(_mouseDownPoint)
                        && !closeBoxRect.Contains(_mouseDownPoint)
                        && !maxBoxRect.Contains(_mouseDownPoint)
                        && !minBoxRect.Contains(_mouseDownPoint);

                    // An action fires only if the button is hovered and both the press and the
                    // release fall inside it, so dragging off a button before releasing cancels
                    // it.
                    if (mouseOn_CloseBox && closeBoxRect.Contains(currentPoint) && closeBoxRect.Contains(_mouseDownPoint))
                    {
                        // 关闭
                        toolTip.Hide();
                        // Returns at once because the form is closing; the press state is not
                        // reset.
                        this.Close();
                        return;
                    }
                    else if (mouseOn_MaximizeBox && maxBoxRect.Contains(currentPoint) && maxBoxRect.Contains(_mouseDownPoint))
                    {
                        // 最大化
                        toolTip.Hide();
                        // Toggles between maximized and normal. Restoring also calls
                        // SetDefaultWindowLocation.
                        if (this.WindowState == FormWindowState.Normal)
                        {
                            this.WindowState = FormWindowState.Maximized;
                        }
                        else
                        {
                            this.WindowState = FormWindowState.Normal;
                            SetDefaultWindowLocation();
                        }
                    }
                    else if (mouseOn_MinimizeBox && minBoxRect.Contains(currentPoint) && minBoxRect.Contains(_mouseDownPoint))
                    {
                        // 最小化
                        toolTip.Hide();
                        this.WindowState = FormWindowState.Minimized;
                    }
                }

                // Point.Empty is (0,0), which lies just outside captionRect (it starts at (1,1)).
                // With ReleaseCapture true, a left-button move without a fresh press therefore
                // does not drag.
                _isMouseDown = false;
                _mouseDownPoint = Point.Empty;
            }
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);

            // Clearing the current point ends any pressed look. The caption is repainted only if a
            // hover flag was actually set.
            this._mouseCurentPoint = Point.Empty;
            if (mouseOn_CloseBox == true || mouseOn_MaximizeBox == true || mouseOn_MinimizeBox == true)
            {
                mouseOn_CloseBox = false;
                mouseOn_MaximizeBox = false;
                mouseOn_MinimizeBox = false;

                this.SetCursorHover(false);

                Refrush("FormLeave", this.captionRect, false);
            }

        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);

            // Needs both the flag from the last caption click and an enabled maximize box. The
            // flag is cleared so one double click toggles only once.
            if (this.doubleClick && this.MaximizeBox)
            {
                this.doubleClick = false;
                // 最大化
                if (this.WindowState == FormWindowState.Normal)
                {
                    this.WindowState = FormWindowState.Maximized;
                }
                else
                {
                    this.WindowState = FormWindowState.Normal;
                    SetDefaultWindowLocation();
                }
            }
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            // Caps the form's size at the primary screen's working area; the cap is reapplied on
            // every resize.
            this.MaximumSize = new Size(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height);

            // The buttons move on resize, so stale hover flags are cleared before the layout is
            // rebuilt.
            this.mouseOn_CloseBox = false;
            this.mouseOn_MaximizeBox = false;
            this.mouseOn_MinimizeBox = false;

            // Rebuilds every layout rectangle. This is the usual path by which the rectangles get
            // their first real values once the client area is non-empty.
            Refrush("ResizeForm", true);
        }

        /// <summary>
        /// Sets the cursor and tool-tip state for hover; isHover is true while the pointer is over
        /// any caption button.
        /// </summary>
        internal void SetCursorHover(bool isHover)
        {
            // With CursorHover set to Cursors.Default the cursor is never changed. The normal
            // cursor is captured only on the first call, so later changes to Cursor made outside
            // hover are not picked up.
            if (this.CursorHover != Cursors.Default)
            {
                if (this.cursorNormal == null)
                {
                    this.cursorNormal = this.Cursor;
                }

                if (isHover)
                {
                    this.Cursor = this.CursorHover;
                }
                else
                {
                    this.Cursor = this.cursorNormal;
                }
            }

            // Runs even when cursor switching is off, so leaving a button always hides its tip.
            if (!isHover)
            {
                toolTip.Hide();
            }
        }

        /// <summary>
        /// Centres the form on the primary working area, but only when its location is (0,0).
        /// </summary>
        private void SetDefaultWindowLocation()
        {
            // Example: on a 1920x1040 working area a 1000x600 form goes to (460,220); a form at
            // any other location is left where it is.
            if (this.Location.IsEmpty)
            {
                double screenWidth = SystemInformation.WorkingArea.Width;
                double screenHeight = SystemInformation.WorkingArea.Height;
                this.Location = new Point((int)((screenWidth - this.Width) / 2), (int)((screenHeight - this.Height) / 2));
            }
        }
        #endregion

        #endregion
    }
}

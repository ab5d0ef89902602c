/*
 * Implements a custom-drawn Windows Forms button that paints its own background, image, text and
 * border inside a rounded-rectangle or shape path. It can act as a plain button, an on/off switch,
 * or a radio button among sibling buttons of the same type. Layout rectangles and paths are built
 * by InitializeComplete only after the first paint; until then the decideBorderPath counter is 0,
 * and the invalidation, mouse and click handlers do nothing. Property setters go through
 * OnPaintInvalidate, which rebuilds the layout when geometry changes and respects
 * BeginUpdate/EndUpdate. Mouse and Space-key handlers drive ShowState, which chooses skin colors
 * and cursors, and they toggle Selected on release.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.ComponentModel;
using Norneto.Windows.Forms.Resources;
using System.ComponentModel.Design;
using Norneto.Windows.Forms.Design;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 按钮。
    /// </summary>
    [Designer(typeof(ButtonDesigner))]
    public class Button : System.Windows.Forms.Button, IPaintControl
    {
        #region 构造函数
        /// <summary>
        /// Sets up owner-drawn, double-buffered painting with transparency support, a flat style, a
        /// transparent back color and a DimGray text color that matches the ForeColor DefaultValue.
        /// </summary>
        public Button()
        {
            // UserPaint routes all drawing through OnPaint/OnPaintBackground, and ResizeRedraw
            // repaints the whole control when its size changes.
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            // Opaque is cleared so the background pass runs; OnPaintBackground uses that pass to
            // paint what lies behind the control through the background path.
            this.SetStyle(ControlStyles.Opaque, false);
            base.FlatStyle = FlatStyle.Flat;
            base.BackColor = Color.Transparent;
            base.ForeColor = Color.DimGray;
        }
        #endregion

        #region Dispose
        /// <summary>
        /// Releases the two cached GraphicsPath objects only on explicit disposal. A path assigned
        /// through ClientPath is owned by the button from then on and is disposed with it.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Each field is nulled after disposal, so a second Dispose call skips it.
                if (this.clientPath != null)
                {
                    this.clientPath.Dispose();
                    this.clientPath = null;
                }
                if (this.borderPath != null)
                {
                    this.borderPath.Dispose();
                    this.borderPath = null;
                }
            }
            base.Dispose(disposing);
        }
        #endregion

        #region 属性
        #region Norneto

        #region BackColor
        /// <summary>
        /// The getter always reports Transparent, whatever was set. The setter still forwards the
        /// value to the base control, and the property is hidden from the property grid.
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的背景色。")]
        [DefaultValue(typeof(Color), "Transparent")]
        [Browsable(false)]
        public override Color BackColor
        {
            get
            {
                return Color.Transparent;
            }
            set
            {
                base.BackColor = value;
            }
        }
        #endregion

        #region ForeColor
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "DimGray")]
        [Browsable(false)]
        public override Color ForeColor
        {
            get
            {
                return base.ForeColor;
            }
            // Besides the base color, a new value is copied into SkinNormal.ForeColor, because
            // text is drawn with the skin colors rather than the control's ForeColor.
            set
            {
                if (base.ForeColor != value)
                {
                    base.ForeColor = value;
                    this.SkinNormal.ForeColor = value;
                }
            }
        }
        #endregion

        #region Font
        public override Font Font
        {
            get
            {
                return base.Font;
            }
            // A font change alters the measured text size, so the layout is rebuilt (resetBack
            // true) before repainting.
            set
            {
                if (this.Font != value)
                {
                    base.Font = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        #endregion

        #region Text
        public override string Text
        {
            get
            {
                return base.Text;
            }
            // New text is re-measured in InitializeComplete, which can move the image and text
            // rectangles, so the layout is reset.
            set
            {
                if (base.Text != value)
                {
                    base.Text = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        #endregion

        #region FlatStyle
        /// <summary>
        /// 指示控件的外观。不可设置。
        /// </summary>
        [DefaultValue(FlatStyle.Flat)]
        [Browsable(false)]
        public new FlatStyle FlatStyle
        {
            // Hidden from the property grid; reads and writes still pass straight through to the
            // base FlatStyle, which the constructor sets to Flat.
            get
            {
                return base.FlatStyle;
            }
            set
            {
                base.FlatStyle = value;
            }
        }
        #endregion

        #region UseVisualStyleBackColor
        /// <summary>
        /// 指示控件的背景色是否使用视觉样式。
        /// 当此属性值为 true 时，控件将应用当前视觉样式，而且控件的 BackColor 属性设置将被忽略
        /// 因为视觉样式的控件不支持自定义背景色。
        /// 不可设置。
        /// </summary>
        [DefaultValue(false)]
        [Browsable(false)]
        public new bool UseVisualStyleBackColor
        {
            // Hidden from the property grid; the value passes through to the base property and has
            // no part in this control's own painting.
            get
            {
                return base.UseVisualStyleBackColor;
            }
            set
            {
                base.UseVisualStyleBackColor = value;
            }
        }
        #endregion

        #region DefaultSize
        /// <summary>
        /// A new button is 100 by 36 pixels unless the designer or caller sizes it otherwise.
        /// </summary>
        protected override Size DefaultSize
        {
            get { return new Size(100, 36); }
        }
        #endregion

        #region ShapeStyle	
        /// <summary>
        /// 获取或设置控件形状。
        /// </summary>
        [DefaultValue(ControlShapeStyle.None)]
        [Description("获取或设置控件形状。")]
        [Category("Norneto")]
        public ControlShapeStyle ShapeStyle
        {
            get
            {
                return shapeStyle;
            }
            // The shape path itself is built in InitializeComplete during the layout reset
            // triggered here.
            set
            {
                if (shapeStyle != value)
                {
                    // Returning to None drops clientPath so that BackDrawPath falls back to the
                    // rounded border path. InitializeComplete only rebuilds clientPath when a
                    // shape is set.
                    if (value == ControlShapeStyle.None)
                    {
                        this.clientPath = null;
                    }
                    shapeStyle = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        /// <summary>
        /// 形状类型。
        /// </summary>
        ControlShapeStyle shapeStyle = ControlShapeStyle.None;
        #endregion

        #region PaintStyle
        /// <summary>
        /// 获取或设置控件的绘制方式。
        /// </summary>
        [Description("获取或设置按钮的绘制方式。")]
        [Category("Norneto")]
        [DefaultValue(ButtonPaintStyle.SingleColor)]
        public ButtonPaintStyle PaintStyle
        {
            get
            {
                return paintStyle;
            }
            // Only colors change with the paint style, so the invalidation skips the layout
            // rebuild.
            set
            {
                if (paintStyle != value)
                {
                    paintStyle = value;
                    this.OnPaintInvalidate(null, false);
                }
            }
        }
        /// <summary>
        /// 绘制方式。
        /// </summary>
        ButtonPaintStyle paintStyle = ButtonPaintStyle.SingleColor;
        #endregion

        #region ButtonStyle
        /// <summary>
        /// 获取或设置控件的类型。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置按钮的类型。")]
        [DefaultValue(ButtonStyle.Normal)]
        public ButtonStyle ButtonStyle
        {
            get
            {
                return buttonStyle;
            }
            // Switching between Normal, SwitchButton and RadioButton changes only behavior and
            // state, so no layout rebuild is requested.
            set
            {
                if (buttonStyle != value)
                {
                    buttonStyle = value;
                    this.OnPaintInvalidate(null, false);
                }
            }
        }
        ButtonStyle buttonStyle = ButtonStyle.Normal;
        #endregion

        #region AllowReClickRadioButton
        /// <summary>
        /// 指示一个值，该值指示当RadionButton类型的按钮选定后是否允许点击。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(false)]
        [Description("获取或设置一个值，该值指示当RadioButton类型的按钮选定后是否允许点击。")]
        public bool AllowReClickRadioButton
        {
            get
            {
                return allowReClickRadionButton;
            }
            // When false, a selected RadioButton ignores presses, hover changes, Click and Space
            // until another sibling or code clears it. The setter does not repaint.
            set
            {
                if (allowReClickRadionButton != value)
                {
                    allowReClickRadionButton = value;
                }
            }
        }
        bool allowReClickRadionButton = false;
        #endregion

        #region Selected
        [Category("Norneto")]
        [DefaultValue(false)]
        [Description("获取或设置一个值，该值指示该控件是否为选定状态。当按钮的类型为SwitchButton(开关类型)，RadioButton类型有效。")]
        public bool Selected
        {
            // For a Normal button the getter reports false even if the field is true. The field
            // keeps its value, so switching the style back restores it.
            get
            {
                if (this.ButtonStyle != ButtonStyle.SwitchButton && this.ButtonStyle != ButtonStyle.RadioButton)
                {
                    return false;
                }
                return selected;
            }
            // Writes are ignored unless the style is SwitchButton or RadioButton.
            set
            {
                if (this.ButtonStyle != ButtonStyle.SwitchButton && this.ButtonStyle != ButtonStyle.RadioButton)
                {
                    return;
                }
                if (selected != value)
                {
                    selected = value;
                    if (selected)
                    {
                        // The visual state is updated before siblings are cleared and before
                        // SelectedChanged is raised, so handlers see the new look already applied.
                        this.ShowState = ShowStates.Selected;
                        // Radio grouping covers only sibling controls of this Button type in the
                        // same parent that also use the RadioButton style. Other controls and
                        // other styles are left alone.
                        if (this.ButtonStyle == ButtonStyle.RadioButton && this.Parent != null)
                        {
                            foreach (System.Windows.Forms.Control c in this.Parent.Controls)
                            {
                                if (c == this) continue;
                                Button btn = c as Button;
                                if (btn == null) continue;
                                if (btn.ButtonStyle != ButtonStyle.RadioButton) continue;
                                // A sibling being cleared takes the false branch of this setter,
                                // so the loop does not recurse further. Each cleared sibling
                                // raises its own SelectedChanged before this button raises its
                                // own.
                                btn.Selected = false;
                            }
                        }
                    }
                    else
                    {
                        // Uses the last mouse position from OnMouseMove; OnMouseLeave resets it to
                        // empty, so a deselect after the pointer has left gives Normal.
                        ShowStates state = (!mousePosition.IsEmpty && this.BackDrawPath.IsVisible(mousePosition)) ? ShowStates.Hover : ShowStates.Normal;
                        if (ShowState != state)
                        {
                            ShowState = state;
                        }
                        else
                        {
                            // Even when ShowState already matches, the text color depends on
                            // Selected, so a repaint is still needed.
                            this.OnPaintInvalidate(null, false);
                        }
                    }
                    // SelectedChanged is suppressed while hosted in a designer, so handlers do not
                    // run at design time.
                    if (!this.IsDesignMode)
                    {
                        this.OnSelectedChanged(new EventArgs());
                    }
                }
            }
        }
        bool selected = false;
        #endregion

        #region Image
        /// <summary>
        /// 获取或设置控件显示的图片。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue((object)null)]
        [Description("获取或设置控件显示的图片。")]
        public Image Image
        {
            get
            {
                return image;
            }
            // Setting or clearing the image changes whether space is reserved for it, so the
            // layout is rebuilt.
            set
            {
                if (image != value)
                {
                    image = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        Image image = null;
        #endregion

        #region ImageLayoutStyle
        /// <summary>
        /// 获取或设置控件显示的图片的放置方式。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件显示的图片的放置方式。")]
        [DefaultValue(ButtonImageLayoutStyle.Left)]
        public ButtonImageLayoutStyle ImageLayoutStyle
        {
            get
            {
                return imageLayoutStyle;
            }
            set
            {
                if (imageLayoutStyle != value)
                {
                    imageLayoutStyle = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        ButtonImageLayoutStyle imageLayoutStyle = ButtonImageLayoutStyle.Left;
        #endregion

        #region ImageSize
        /// <summary>
        /// 获取或设置控件显示图片的大小。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件显示图片的大小。")]
        [DefaultValue(typeof(Size), "16, 16")]
        public Size ImageSize
        {
            get
            {
                return imageSize;
            }
            // The image is scaled into exactly this size when drawn, and the size also feeds the
            // centering math in InitializeComplete.
            set
            {
                if (imageSize != value)
                {
                    imageSize = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        Size imageSize = new Size(16, 16);
        #endregion

        #region TextOffset
        /// <summary>
        /// 获取或设置当控件存在图片时，文本相对于图片的偏移量。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(0)]
        [Description("获取或设置当控件存在图片时，文本相对于图片的偏移量。")]
        public int TextOffset
        {
            get
            {
                return textOffset;
            }
            // The gap in pixels between the image and the text, along the layout direction (below
            // the image for Top, to its right for Left).
            set
            {
                if (textOffset != value)
                {
                    textOffset = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        int textOffset = 0;
        #endregion

        #region BorderRadius
        /// <summary>
        /// 获取或设置控件边框圆角化半径。
        /// </summary>
        [DefaultValue(4)]
        [Description("获取或设置控件边框圆角化半径。")]
        [Category("Norneto")]
        public int BorderRadius
        {
            get
            {
                return borderRadius;
            }
            // Negative radii are clamped, so setting -3 stores 0, which gives square corners and a
            // plain rectangular border.
            set
            {
                if (value < 0)
                {
                    value = 0;
                }
                if (borderRadius != value)
                {
                    borderRadius = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        int borderRadius = 4;
        #endregion

        #region BorderCornerMode
        /// <summary>
        /// 获取或设置控件边框圆角化方向。
        /// </summary>
        [DefaultValue(BorderCornerMode.All)]
        [Description("获取或设置边框圆角化方向。")]
        [Category("Norneto")]
        public BorderCornerMode BorderCornerMode
        {
            get
            {
                return borderCornerMode;
            }
            set
            {
                if (borderCornerMode != value)
                {
                    borderCornerMode = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        BorderCornerMode borderCornerMode = BorderCornerMode.All;
        #endregion

        #region BorderWidth
        /// <summary>
        /// 获取或设置控件边框的宽度。
        /// </summary>
        [DefaultValue(1)]
        [Category("Norneto")]
        [Description("获取或设置控件边框的宽度。")]
        public int BorderWidth
        {
            get
            {
                return borderWidth;
            }
            // Negative widths are clamped to 0; a width of 0 turns the border off and, with a
            // nonzero radius, turns on antialiasing for the background fill.
            set
            {
                if (value < 0)
                {
                    value = 0;
                }
                if (borderWidth != value)
                {
                    borderWidth = value;
                    this.OnPaintInvalidate(null, true);
                }
            }
        }
        int borderWidth = 1;
        #endregion

        #region ShowFocus
        /// <summary>
        /// 获取或设置一个值，该值指示是否显示焦点。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(false)]
        [Description("获取或设置一个值，该值指示是否显示焦点。")]
        public bool ShowFocus
        {
            get
            {
                return showFocus;
            }
            // Not repainted here; the focus rectangle appears or disappears on the next paint and
            // is drawn only for square corners with no client path.
            set
            {
                if (showFocus != value)
                {
                    showFocus = value;
                }
            }
        }
        bool showFocus = false;
        #endregion

        #region SkinNormal
        /// <summary>
        /// 获取或设置控件的肤色配置(通常状态时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的肤色配置(通常状态时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public ButtonSkinNormal SkinNormal
        {
            // Skin objects are created on first access with this button as owner, so the getter
            // never returns null unless null was assigned through the setter.
            get
            {
                if (skinNormal == null)
                {
                    skinNormal = new ButtonSkinNormal(this);
                }
                return skinNormal;
            }
            // Replacing the skin does not repaint; new colors show on the next paint.
            set
            {
                if (skinNormal != value)
                {
                    skinNormal = value;
                }
            }
        }
        ButtonSkinNormal skinNormal = null;
        #endregion

        #region SkinHover
        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public ButtonSkinHover SkinHover
        {
            get
            {
                if (skinHover == null)
                {
                    skinHover = new ButtonSkinHover(this);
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
        ButtonSkinHover skinHover = null;
        #endregion

        #region SkinPressed
        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标或键盘按下时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public ButtonSkinPressed SkinPressed
        {
            get
            {
                if (skinPressed == null)
                {
                    skinPressed = new ButtonSkinPressed(this);
                }
                return skinPressed;
            }
            set
            {
                if (skinPressed != value)
                {
                    skinPressed = value;
                }
            }
        }
        ButtonSkinPressed skinPressed = null;
        #endregion

        #region SkinDisabled
        /// <summary>
        /// 获取或设置控件的肤色配置(不可用时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的肤色配置(不可用时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public ButtonSkinDisabled SkinDisabled
        {
            get
            {
                if (skinDisabled == null)
                {
                    skinDisabled = new ButtonSkinDisabled(this);
                }
                return skinDisabled;
            }
            set
            {
                if (skinDisabled != value)
                {
                    skinDisabled = value;
                }
            }
        }
        ButtonSkinDisabled skinDisabled = null;
        #endregion

        #region RibbonNormal
        /// <summary>
        /// 获取或设置渐变色绘制的颜色配置(通常状态时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置渐变色绘制的颜色配置(通常状态时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public RibbonNormal RibbonNormal
        {
            // Lazily created like the skins and used only when PaintStyle is Ribbon.
            get
            {
                if (ribbonNormal == null)
                {
                    ribbonNormal = new RibbonNormal(this);
                }
                return ribbonNormal;
            }
            set
            {
                if (ribbonNormal != value)
                {
                    ribbonNormal = value;
                }
            }
        }
        RibbonNormal ribbonNormal = null;
        #endregion

        #region RibbonHover
        /// <summary>
        /// 获取或设置渐变色绘制的颜色配置(鼠标悬停(热跟踪)时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置渐变色绘制的颜色配置(鼠标悬停(热跟踪)时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public RibbonHover RibbonHover
        {
            get
            {
                if (ribbonHover == null)
                {
                    ribbonHover = new RibbonHover(this);
                }
                return ribbonHover;
            }
            set
            {
                if (ribbonHover != value)
                {
                    ribbonHover = value;
                }
            }
        }
        RibbonHover ribbonHover = null;
        #endregion

        #region RibbonPressed
        /// <summary>
        /// 获取或设置渐变色绘制的颜色配置(鼠标或键盘按下时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置渐变色绘制的颜色配置(鼠标或键盘按下时)。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [TypeConverter(typeof(ExpandableObjectConverter))]
        public RibbonPressed RibbonPressed
        {
            get
            {
                if (ribbonPressed == null)
                {
                    ribbonPressed = new RibbonPressed(this);
                }
                return ribbonPressed;
            }
            set
            {
                if (ribbonPressed != value)
                {
                    ribbonPressed = value;
                }
            }
        }
        RibbonPressed ribbonPressed = null;
        #endregion

        #region LinearGradientAlphaTop
        /// <summary>
        /// 获取或设置当绘制方式为LinearGradient时按钮顶部区域的颜色的透明度。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(50)]
        [Description("当按钮处于热跟踪状态，顶部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。")]
        public int LinearGradientAlphaTop
        {
            get
            {
                return linearGradientAlphaTop;
            }
            // Used as the alpha in Color.FromArgb, so it must stay within 0 to 255 or that call
            // throws while painting. Changes take effect on the next paint.
            set
            {
                if (linearGradientAlphaTop != value)
                {
                    linearGradientAlphaTop = value;
                }
            }
        }
        int linearGradientAlphaTop = 50;
        #endregion

        #region LinearGradientAlphaBottom
        /// <summary>
        /// 获取或设置当绘制方式为LinearGradient时按钮底部区域的颜色的透明度。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(150)]
        [Description("当按钮处于热跟踪状态，底部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。")]
        public int LinearGradientAlphaBottom
        {
            get
            {
                return linearGradientAlphaBottom;
            }
            set
            {
                if (linearGradientAlphaBottom != value)
                {
                    linearGradientAlphaBottom = value;
                }
            }
        }
        int linearGradientAlphaBottom = 150;
        #endregion

        #endregion

        #region 其他

        #region IsDesignMode
        [Browsable(false)]
        public bool IsDesignMode
        {
            get
            {
                // True when a designer host service is reachable through the site or the license
                // manager reports design-time use.
                return this.GetService(typeof(IDesignerHost)) != null || LicenseManager.UsageMode == LicenseUsageMode.Designtime;
            }
        }
        #endregion

        #endregion
        #endregion

        #region 属性(内部)

        #region ClientPath
        /// <summary>
        /// 获取或设置控件工作区的路径。
        /// </summary>
        [Category("Norneto"), Description("获取或设置控件工作区的路径。")]
        [DefaultValue(null)]
        [Browsable(false)]
        public GraphicsPath ClientPath
        {
            get
            {
                return clientPath;
            }
            // Assigning a path makes it the background, clip and border outline through
            // BackDrawPath, and the button disposes it later. While ShapeStyle is not None, the
            // next layout rebuild replaces it with the shape path.
            set
            {
                if (clientPath != value)
                {
                    clientPath = value;
                    this.Invalidate();
                }
            }
        }
        #endregion
        #endregion

        #region 事件

        #region IPaintControl 成员

        /// <summary>
        /// Paints in layers: background fill, then image and text clipped to the background path,
        /// then the unclipped border, then an optional focus rectangle. Any exception during
        /// painting is caught and passed to Renderer.Exception instead of escaping the paint call.
        /// </summary>
        public void PaintControl(bool isPaintSelf, PaintEventArgs e)
        {
            Graphics g = e.Graphics;
            try
            {
                // The first paint moves decideBorderPath from 0 to 1 before calling
                // InitializeComplete, which does nothing while the counter is 0.
                if (this.decideBorderPath == 0)
                {
                    this.decideBorderPath++;
                    this.InitializeComplete();
                }
                this.OnPaintBackColor(g);
                RectangleF clip = g.ClipBounds;
                // When the whole client area is repainted, the clip is replaced by the path; for a
                // partial repaint the path is intersected with the existing clip so drawing stays
                // inside both.
                if (g.ClipBounds == this.ClientRectangle)
                {
                    g.SetClip(this.BackDrawPath);
                }
                else
                {
                    g.SetClip(this.BackDrawPath, CombineMode.Intersect);
                }
                // Despite its name, this draws the image and the text.
                this.OnPaintBackLinear(g);
                // Restoring the saved rectangular bounds lets the border extend past the
                // background path.
                g.SetClip(clip);
                this.OnPaintBorder(g);
                // The focus cue is only a rectangle inset by 2 pixels, so it is limited to
                // square-cornered buttons without a client path; a 100x36 button gets a rectangle
                // at (2,2) sized 96x32.
                if (this.showFocus && this.Focused && this.BorderRadius == 0 && this.ClientPath == null)
                {
                    Rectangle rect = new Rectangle(Point.Empty, this.Size);
                    rect.X += 2;
                    rect.Y += 2;
                    rect.Width -= 4;
                    rect.Height -= 4;
                    Renderer.DrawFocusRectangle(g, rect, true);
                }
                // On the first self-paint the counter goes from 1 to 2 and nothing else happens;
                // from then on each self-paint also calls PaintTransparentToTop.
                if (isPaintSelf && decideBorderPath >= 1)
                {
                    if (decideBorderPath == 1)
                    {
                        this.decideBorderPath++;
                    }
                    else
                    {
                        PublicFuntion.PaintTransparentToTop(this);
                    }
                }
            }
            catch (Exception ex)
            {
                Renderer.Exception(g, ex, this.BackColor);
            }
        }
        #endregion

        #region OnPaint
        /// <summary>
        /// Normal paint messages go through PaintControl with isPaintSelf true.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            this.PaintControl(true, e);
        }
        #endregion

        #region OnPaintBackground
        /// <summary>
        /// Lets the base class paint first, then, clipped to the background path, calls
        /// PaintTransparentFromBottom. This pass can also be the first to run, so it performs the
        /// same one-time initialization as PaintControl.
        /// </summary>
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            base.OnPaintBackground(pevent);
            if (this.decideBorderPath == 0)
            {
                this.decideBorderPath++;
                this.InitializeComplete();
            }
            // The clip is saved and restored so that PaintControl starts from the original clip
            // bounds.
            RectangleF clip = pevent.Graphics.ClipBounds;
            pevent.Graphics.SetClip(this.BackDrawPath);
            PublicFuntion.PaintTransparentFromBottom(this, pevent);
            pevent.Graphics.SetClip(clip);
        }
        #endregion

        #endregion

        #region 字段
        /// <summary>
        /// Optional path that overrides the rounded border path; it is set from ShapeStyle or
        /// ClientPath and disposed by Dispose.
        /// </summary>
        GraphicsPath clientPath = null;
        /// <summary>
        /// Paint-phase counter: 0 before any paint, 1 once layout has been built, and 2 after the
        /// first self-paint. Input and invalidation handlers are inert while it is 0.
        /// </summary>
        private int decideBorderPath = 0;
        /// <summary>
        /// True from a left press inside the path (or a Space key-down) until release or leave. It
        /// shifts the image down one pixel, picks pressed text colors and gates Click.
        /// </summary>
        bool mouseDown = false;
        Point mouseDownPoint;
        //鼠标位置 
        Point mousePosition;
        /// <summary>
        /// 绘制鼠标指在控件上的光标。作为控件光标的变量
        /// </summary>
        Cursor cursorCache;
        /// <summary>
        /// Current visual state; change it only through ShowState so the cursor swap and repaint
        /// happen.
        /// </summary>
        ShowStates showState = ShowStates.Normal;
        /// <summary>
        /// 控件背景图形路径。
        /// </summary>
        private GraphicsPath borderPath = null;
        /// <summary>
        /// Layout results from InitializeComplete: the border-inset client area, the image box and
        /// the text box, read by the painting methods.
        /// </summary>
        Rectangle rectangleClient;
        Rectangle rectangleImage;
        Rectangle rectangleText;
        TextFormatFlags textFormat;
        Cursor cursorHover = Cursors.Hand;
        Cursor cursorPressed = Cursors.WaitCursor;

        /// <summary>
        /// Set by BeginUpdate to make OnPaintInvalidate skip both the layout rebuild and the
        /// invalidation until EndUpdate.
        /// </summary>
        internal bool updating = false;
        /// <summary>
        /// Guards OnPaintInvalidate against re-entry while it is rebuilding layout and
        /// invalidating.
        /// </summary>
        bool refreshing = false;
        #endregion

        #region 方法(内部)

        #region BackDrawPath
        /// <summary>
        /// Chooses the outline used for filling, clipping, border drawing and hit-testing: the
        /// client path when present, otherwise the rounded border path, otherwise
        /// Renderer.GraphicsPathEmpty.
        /// </summary>
        [Category("Norneto"), Description("获取背景绘制图形路径。")]
        [DefaultValue(null)]
        [Browsable(false)]
        private GraphicsPath BackDrawPath
        {
            get
            {
                if (this.clientPath != null)
                {
                    return this.clientPath;
                }
                else if (this.borderPath != null)
                {
                    return this.borderPath;
                }
                else
                {
                    return Renderer.GraphicsPathEmpty;
                }
            }
        }
        #endregion

        #region ResetBackColor
        /// <summary>
        /// Whole-control form of the invalidation below; resetBack true means the geometry changed
        /// and the layout must be rebuilt first.
        /// </summary>
        internal void OnPaintInvalidate(string logText, bool resetBack)
        {
            OnPaintInvalidate(logText, Rectangle.Empty, resetBack);
        }

        /// <summary>
        /// Each exit before the refreshing flag is set leaves the request dropped rather than
        /// queued: before the first paint, during re-entry, inside BeginUpdate/EndUpdate, or while
        /// the client area is empty.
        /// </summary>
        internal void OnPaintInvalidate(string logText, Rectangle rect, bool resetBack)
        {
            // Before the first paint there is no layout to refresh, and the first paint builds it
            // anyway.
            if (this.decideBorderPath == 0)
            {
                return;
            }
            if (this.refreshing)
            {
                return;
            }
            if (this.updating)
            {
                return;
            }
            if (this.ClientRectangle.IsEmpty)
            {
                return;
            }
            // The flag stays set across InitializeComplete and Invalidate so that setters reached
            // along the way do not start a nested refresh.
            this.refreshing = true;
            if (resetBack)
            {
                this.InitializeComplete();
            }
            // A layout reset always invalidates everything, because the image, text and paths may
            // all have moved; only a non-reset call with a given rectangle invalidates that area
            // alone.
            if (rect == Rectangle.Empty || resetBack)
            {
                this.Invalidate();
            }
            else
            {
                this.Invalidate(rect, false);
            }
            this.refreshing = false;
        }
        #endregion

        #region BeginUpdate
        /// <summary>
        /// Pair with EndUpdate when setting several properties, so that one layout rebuild and
        /// repaint happen at the end.
        /// </summary>
        public void BeginUpdate()
        {
            this.updating = true;
        }
        #endregion

        #region EndUpdate
        /// <summary>
        /// Clears the flag and always rebuilds the layout and repaints, even if nothing changed.
        /// </summary>
        public void EndUpdate()
        {
            this.updating = false;
            this.OnPaintInvalidate(null, true);
        }
        #endregion

        #region OnResetBackColor
        /// <summary>
        /// Rebuilds the text format, the image and text rectangles, the rounded border path and,
        /// when a shape is set, the client path, all from the current size and properties. It runs
        /// only once decideBorderPath is nonzero.
        /// </summary>
        private void InitializeComplete()
        {
            if (this.decideBorderPath == 0)
            {
                return;
            }
            // The flags are reset on each rebuild so alignment bits from an earlier layout do not
            // carry over.
            this.textFormat = TextFormatFlags.PreserveGraphicsClipping;

            // The content area is inset by the border width on every side; with ClientRectangle
            // 100x36 and BorderWidth 1 it becomes (1,1,98,34).
            this.rectangleClient = this.ClientRectangle;
            if (this.BorderWidth > 0)
            {
                this.rectangleClient.X += this.BorderWidth;
                this.rectangleClient.Width -= 2 * this.BorderWidth;
                this.rectangleClient.Y += this.BorderWidth;
                this.rectangleClient.Height -= 2 * this.BorderWidth;
            }
            // The measured size of the text in the current font is used to center the image and
            // text together as one block.
            Size sizeText = TextRenderer.MeasureText(this.Text, this.Font);
            // With no image, or with layout None, no image is drawn and the text is centered in
            // the whole content area.
            if (this.Image == null || this.ImageLayoutStyle == ButtonImageLayoutStyle.None)
            {
                rectangleImage = Rectangle.Empty;
                rectangleText = this.rectangleClient;
                textFormat |= TextFormatFlags.VerticalCenter;
                textFormat |= TextFormatFlags.HorizontalCenter;
            }
            else
            {
                switch (ImageLayoutStyle)
                {
                    case ButtonImageLayoutStyle.Top:
                        {
                            // Top layout stacks the image above the text and centers the pair
                            // vertically. With content (1,1,98,34), a 16x16 image, offset 0 and
                            // text height 15, the total is 31, so the image lands at (42,2).
                            int tol = this.ImageSize.Height + this.TextOffset + sizeText.Height;
                            rectangleImage = new Rectangle(
                                rectangleClient.Left + (rectangleClient.Width - this.ImageSize.Width) / 2,
                                rectangleClient.Top + (rectangleClient.Height - tol) / 2,
                                this.ImageSize.Width, this.ImageSize.Height);
                            // The text box spans the full width from the image bottom plus offset
                            // down to the content bottom, so in that example it is (1,18,98,17),
                            // centered horizontally.
                            rectangleText = new Rectangle(
                                rectangleClient.Left,
                                rectangleImage.Bottom + this.TextOffset,
                                rectangleClient.Width,
                                rectangleClient.Bottom - rectangleImage.Bottom - this.TextOffset);
                            textFormat |= TextFormatFlags.HorizontalCenter;
                        }
                        break;
                    case ButtonImageLayoutStyle.Left:
                        {
                            // Left layout places the image left of the text and centers the pair
                            // horizontally. With content (1,1,98,34), image width 16, offset 0 and
                            // text width 40, the total is 56, so the image lands at (22,10).
                            int tol = this.ImageSize.Width + this.TextOffset + sizeText.Width;
                            rectangleImage = new Rectangle(
                                rectangleClient.Left + (rectangleClient.Width - tol) / 2,
                                rectangleClient.Top + (rectangleClient.Height - this.ImageSize.Height) / 2,
                                this.ImageSize.Width, this.ImageSize.Height);
                            // The text box runs from the image's right edge plus offset to the
                            // content's right edge, giving (38,1,61,34) in that example. The text
                            // is left-aligned there so it sits next to the image.
                            rectangleText = new Rectangle(
                                rectangleImage.Right + this.TextOffset,
                                rectangleClient.Top,
                                rectangleClient.Right - rectangleImage.Right - this.TextOffset,
                                rectangleClient.Height);
                            // Only vertical centering is added; horizontal placement comes from
                            // the text box starting at the image.
                            textFormat |= TextFormatFlags.VerticalCenter;
                        }
                        break;
                }
            }

            // The border path is inset by half the border width when the width exceeds 1, so a pen
            // centered on the path stays inside the control. For 100x36 with width 3 this gives
            // (1.5,1.5,97,33).
            RectangleF rect = this.ClientRectangle;
            if (this.BorderWidth > 1)
            {
                rect.X += this.BorderWidth / 2F;
                rect.Y += this.BorderWidth / 2F;
                rect.Width -= this.BorderWidth;
                rect.Height -= this.BorderWidth;
            }
            // One pixel is removed so the right and bottom edges of the outline fall on the last
            // visible pixel; the example above ends as 96x32.
            rect.Width -= 1;
            rect.Height -= 1;
            // Renderer.CreateCornerPath builds the border path from the rectangle, BorderRadius
            // and BorderCornerMode.
            GraphicsPath roundPath = Renderer.CreateCornerPath(rect, this.BorderRadius, this.BorderCornerMode);
            borderPath = roundPath;
            // A shape sets clientPath, which takes precedence over the rounded path in
            // BackDrawPath. Setting ShapeStyle back to None clears clientPath in the ShapeStyle
            // setter.
            if (this.ShapeStyle != ControlShapeStyle.None)
            {
                // The shape rectangle follows the same insets as the border path, but in whole
                // pixels: half of a width of 3 truncates to an offset of 1.
                Rectangle ss = this.ClientRectangle;
                if (this.BorderWidth > 1)
                {
                    ss.X += (int)(this.BorderWidth / 2F);
                    ss.Y += (int)(this.BorderWidth / 2F);
                    ss.Width -= this.BorderWidth;
                    ss.Height -= this.BorderWidth;
                }
                ss.Width -= 1;
                ss.Height -= 1;
                GraphicsPath path = PublicFuntion.GetShapePath(ss, this.ShapeStyle);
                this.clientPath = path;
            }
        }
        #endregion

        #region OnPaintBackColor
        /// <summary>
        /// Fills the background path with a color chosen from Enabled, PaintStyle and ShowState; a
        /// disabled button always uses the disabled skin color.
        /// </summary>
        private void OnPaintBackColor(Graphics g)
        {
            SmoothingMode smoothingMode = g.SmoothingMode;
            // Antialiasing is turned on only for a borderless rounded path or a shape path, and
            // the same test at the end restores the previous smoothing mode.
            if ((this.BorderWidth == 0 && this.BorderRadius > 0) || this.clientPath != null)
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
            }
            if (this.Enabled)
            {
                // SkinNormal is the fallback color; pressed and selected both use SkinPressed, and
                // hover uses SkinHover.
                Color color = this.SkinNormal.BackColor;
                switch (this.PaintStyle)
                {
                    case ButtonPaintStyle.SingleColor:
                        if (this.ShowState == ShowStates.Pressed || this.ShowState == ShowStates.Selected)
                        {
                            color = this.SkinPressed.BackColor;
                        }
                        else if (this.ShowState == ShowStates.Hover)
                        {
                            color = this.SkinHover.BackColor;
                        }
                        g.FillPath(Renderer.GetBrush(color), this.BackDrawPath);
                        break;
                    // In LinearGradient mode only the hover and pressed/selected states get a
                    // fill.
                    case ButtonPaintStyle.LinearGradient:
                        {
                            if (this.ShowState == ShowStates.Pressed || this.ShowState == ShowStates.Selected)
                            {
                                color = this.SkinPressed.BackColor;
                            }
                            else if (this.ShowState == ShowStates.Hover)
                            {
                                color = this.SkinHover.BackColor;
                            }
                            else
                            {
                                // In the Normal state nothing is filled, so whatever the
                                // background pass painted stays visible.
                                break;
                            }
                            // A vertical gradient of the one state color runs from
                            // LinearGradientAlphaTop at the top to LinearGradientAlphaBottom at
                            // the bottom (50 to 150 by default), across the whole client
                            // rectangle.
                            using (LinearGradientBrush brush = new LinearGradientBrush(
                                this.ClientRectangle,
                                Color.FromArgb(linearGradientAlphaTop, color),
                                Color.FromArgb(linearGradientAlphaBottom, color), LinearGradientMode.Vertical))
                            {
                                g.FillPath(brush, this.BackDrawPath);
                            }
                        }
                        break;
                    // Ribbon mode hands the client rectangle, the path and the matching Ribbon
                    // color set to a Renderer method for each state.
                    case ButtonPaintStyle.Ribbon:
                        {
                            if (this.ShowState == ShowStates.Pressed || this.ShowState == ShowStates.Selected)
                            {
                                Renderer.DrawRibbonPressed(g,
                                    this.ClientRectangle, this.BackDrawPath,
                                    this.RibbonPressed);
                            }
                            else if (this.ShowState == ShowStates.Hover)
                            {
                                Renderer.DrawRibbonHot(g,
                                    this.ClientRectangle, this.BackDrawPath,
                                    this.RibbonHover);
                            }
                            else if (this.ShowState == ShowStates.Normal)
                            {
                                Renderer.DrawRibbonNormal(g,
                                    this.ClientRectangle, this.BackDrawPath,
                                    this.RibbonNormal);
                            }
                        }
                        break;
                }
            }
            else
            {
                // When disabled, every paint style falls back to a flat fill with the disabled
                // skin color.
                g.FillPath(Renderer.GetBrush(this.SkinDisabled.BackColor), this.BackDrawPath);
            }
            if (this.BorderWidth == 0 && this.BorderRadius > 0 || this.clientPath != null)
            {
                g.SmoothingMode = smoothingMode;
            }
        }
        #endregion

        #region OnPaintBackLinear
        /// <summary>
        /// Draws the image, then the text, into the rectangles built by InitializeComplete; both
        /// are skipped when their box has no area.
        /// </summary>
        private void OnPaintBackLinear(Graphics g)
        {
            if (this.rectangleImage.Width > 0 && this.rectangleImage.Height > 0)
            {
                InterpolationMode interpolationMode = g.InterpolationMode;
                g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                // While pressed, the image is drawn one pixel lower to give a pushed look.
                if (this.mouseDown)
                {
                    RectangleF rect = this.rectangleImage;
                    rect.Y += 1;
                    g.DrawImage(this.Image, rect);
                }
                else
                {
                    g.DrawImage(this.Image, this.rectangleImage);
                }
                g.InterpolationMode = interpolationMode;
            }

            if (!String.IsNullOrEmpty(this.Text) && this.rectangleText.Width > 0 && this.rectangleText.Height > 0)
            {
                // Text color follows Selected and mouseDown instead of ShowState for the pressed
                // look, so a selected switch or radio keeps pressed text even while hovered.
                Color color = this.SkinNormal.ForeColor;
                if (this.Enabled)
                {
                    if (this.Selected || this.mouseDown)
                    {
                        color = this.SkinPressed.ForeColor;
                    }
                    else if (this.ShowState == ShowStates.Hover)
                    {
                        color = this.SkinHover.ForeColor;
                    }
                }
                else
                {
                    color = this.SkinDisabled.ForeColor;
                }
                // While pressed, the text goes through Renderer.DrawTextMouseLeftDown instead of
                // DrawText.
                if (this.mouseDown)
                {
                    Renderer.DrawTextMouseLeftDown(g, this.Text, this.Font, this.rectangleText,
                        color, this.textFormat);
                }
                else
                {
                    Renderer.DrawText(g, this.Text, this.Font, this.rectangleText, color, this.textFormat);
                }
            }
        }
        #endregion

        #region OnPaintBorder
        /// <summary>
        /// 绘制边框。
        /// </summary>
        private void OnPaintBorder(Graphics g)
        {
            // Draws no border when the width is 0. Otherwise a rounded or shaped button strokes
            // BackDrawPath, and a square one draws on the client rectangle, using the normal or
            // disabled skin border color depending on Enabled.
            if (this.BorderWidth == 0)
            {
                return;
            }
            if (this.BorderRadius > 0 || this.clientPath != null)
            {
                Renderer.DrawBorder(g, this.BackDrawPath, this.Enabled ? this.SkinNormal.BorderColor : this.SkinDisabled.BorderColor, this.BorderWidth);
            }
            else
            {
                Renderer.DrawControlBorder(g, this.ClientRectangle, this.Enabled ? this.SkinNormal.BorderColor : this.SkinDisabled.BorderColor, this.BorderWidth);
            }
        }
        #endregion

        #region PressedState
        /// <summary>
        /// 按钮鼠标状态。
        /// </summary>
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState
        {
            get
            {
                return this.showState;
            }
            set
            {
                // Setting the same state again does nothing: no cursor change and no repaint.
                if (this.showState != value)
                {
                    // The control's own cursor is saved once, the first time a state change
                    // happens while a hover or pressed cursor is configured, and is restored for
                    // every other state.
                    if (this.cursorHover != Cursors.Default || this.cursorPressed != Cursors.Default)
                    {
                        if (this.cursorCache == null)
                        {
                            this.cursorCache = this.Cursor;
                        }
                        // Pressed takes the pressed cursor and Hover the hover cursor; Normal and
                        // Selected fall through to the saved cursor.
                        if (this.cursorPressed != Cursors.Default && value == ShowStates.Pressed)
                        {
                            this.Cursor = this.cursorPressed;
                        }
                        else if (this.cursorHover != Cursors.Default && value == ShowStates.Hover)
                        {
                            this.Cursor = this.cursorHover;
                        }
                        else
                        {
                            this.Cursor = cursorCache;
                        }
                    }
                    this.showState = value;
                    // A state change affects only colors and the image offset, so the layout is
                    // not rebuilt.
                    this.OnPaintInvalidate(null, false);
                }
            }
        }
        #endregion

        #region CursorHover
        /// <summary>
        /// 获取或设置当鼠标在控件工作区上停留时，鼠标所使用的光标。
        /// </summary>
        [Category("Norneto")]
        [Description("当鼠标悬停(热跟踪)时，使用的光标。")]
        [DefaultValue(typeof(Cursor), "Hand")]
        public Cursor CursorHover
        {
            get
            {
                return cursorHover;
            }
            // Read by the ShowState setter on the next state change; Cursors.Default turns off the
            // hover swap.
            set
            {
                if (cursorHover != value)
                {
                    cursorHover = value;
                }
            }
        }
        #endregion
        #region CursorPressed
        /// <summary>
        /// 获取或设置当鼠标在控件工作区上按下时，鼠标所使用的光标。
        /// </summary>
        [DefaultValue(typeof(Cursor), "WaitCursor")]
        [Category("Norneto")]
        [Description("当鼠标或键盘按下时，使用的光标。")]
        public Cursor CursorPressed
        {
            get
            {
                return cursorPressed;
            }
            set
            {
                if (cursorPressed != value)
                {
                    cursorPressed = value;
                }
            }
        }
        #endregion
        #endregion

        #region 方法(重写)

        #region OnMouseDown
        /// <summary>
        /// Starts a press only for the left button and only inside BackDrawPath, so clicks on the
        /// transparent corners of a rounded or shaped button are ignored.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            if (this.decideBorderPath == 0)
            {
                return;
            }
            Point mousePoint = new Point(e.X, e.Y);
            if (e.Button == MouseButtons.Left && this.BackDrawPath.IsVisible(mousePoint))
            {
                // A selected radio that does not allow re-clicking ignores the press, so mouseDown
                // stays false and no Click follows.
                if (this.ButtonStyle == ButtonStyle.RadioButton && this.Selected && !this.AllowReClickRadioButton)
                {
                    return;
                }
                this.mouseDown = true;
                this.mouseDownPoint = mousePoint;
                // mouseDownPoint stores where the press began.
                this.ShowState = ShowStates.Pressed;
            }
        }
        #endregion

        #region OnMouseMove
        /// <summary>
        /// Tracks the pointer for hover hit-testing; while pressed the state stays Pressed even if
        /// the pointer leaves the path.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (this.decideBorderPath == 0)
            {
                return;
            }
            // The position is stored before the radio-lock check, so a later deselect can still
            // tell whether the pointer is over the button.
            this.mousePosition = new Point(e.X, e.Y);
            if (this.ButtonStyle == ButtonStyle.RadioButton && this.Selected && !this.AllowReClickRadioButton)
            {
                return;
            }
            // The path test decides hover, so over a rounded corner the state is Normal.
            if (this.ShowState != ShowStates.Pressed)
            {
                this.ShowState = this.BackDrawPath.IsVisible(mousePosition) ? ShowStates.Hover : ShowStates.Normal;
            }
        }
        #endregion

        #region OnMouseUp
        /// <summary>
        /// On left release, a switch toggles and a radio selects (or toggles when re-click is
        /// allowed) if the pointer is inside the path; otherwise hover or normal is restored.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            // base.OnMouseUp runs while mouseDown is still true, so a Click it raises passes
            // OnClick's mouseDown check, and Click handlers see Selected before it toggles.
            base.OnMouseUp(e);
            if (this.decideBorderPath == 0)
            {
                return;
            }
            Point mousePoint = new Point(e.X, e.Y);
            if (e.Button == MouseButtons.Left)
            {
                this.mouseDown = false;
                // Toggling through Selected also sets ShowState, so the later state reset is
                // skipped with return.
                if (this.ButtonStyle == ButtonStyle.SwitchButton && this.BackDrawPath.IsVisible(mousePoint))
                {
                    this.Selected = !this.Selected;
                    return;
                }
                if (this.ButtonStyle == ButtonStyle.RadioButton && this.BackDrawPath.IsVisible(mousePoint))
                {
                    if (this.AllowReClickRadioButton)
                    {
                        this.Selected = !this.Selected;
                        return;
                    }
                    this.Selected = true;
                    return;
                }
                // Uses the position from the last mouse move rather than the release point.
                this.ShowState = this.BackDrawPath.IsVisible(mousePosition) ? ShowStates.Hover : ShowStates.Normal;
            }
        }
        #endregion

        #region OnMouseLeave
        /// <summary>
        /// Leaving cancels any press and forgets the pointer position. A selected radio keeps its
        /// Selected state; every other case returns to Normal.
        /// </summary>
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (this.decideBorderPath == 0)
            {
                return;
            }
            this.mouseDown = false;
            this.mousePosition = Point.Empty;
            if (this.ButtonStyle == ButtonStyle.RadioButton && this.Selected)
            {
                return;
            }
            this.ShowState = ShowStates.Normal;
        }
        #endregion

        #region OnClick
        /// <summary>
        /// Click is raised only while mouseDown is set, meaning a press that began inside the path
        /// by mouse or by Space, and never before the first paint or for a locked selected radio.
        /// </summary>
        protected override void OnClick(EventArgs e)
        {
            if (this.decideBorderPath == 0)
            {
                return;
            }
            if (this.ButtonStyle == ButtonStyle.RadioButton && this.Selected && !this.AllowReClickRadioButton)
            {
                return;
            }
            if (this.mouseDown)
            {
                base.OnClick(e);
            }
        }
        #endregion

        #region OnMouseClick
        /// <summary>
        /// Until the first paint has run, MouseClick is swallowed just as the other mouse events
        /// are.
        /// </summary>
        protected override void OnMouseClick(MouseEventArgs e)
        {
            if (this.decideBorderPath == 0)
            {
                return;
            }
            base.OnMouseClick(e);
        }
        #endregion

        #region OnKeyDown
        /// <summary>
        /// Space starts a keyboard press; OnClick is then called for every key-down, but it raises
        /// Click only when mouseDown is set, so for most keys nothing is raised.
        /// </summary>
        protected override void OnKeyDown(KeyEventArgs kevent)
        {
            base.OnKeyDown(kevent);
            // KeyData must be exactly Space, so Space combined with a modifier is not treated as a
            // press.
            if (kevent.KeyData == Keys.Space)
            {
                if (this.ButtonStyle == ButtonStyle.RadioButton && this.Selected && !this.AllowReClickRadioButton)
                {
                    return;
                }
                this.mouseDown = true;
                this.ShowState = ShowStates.Pressed;
            }
            // This makes Space click on key-down rather than on release; the key-up handler below
            // relies on that.
            this.OnClick(new EventArgs());
        }
        #endregion

        #region OnKeyUp
        protected override void OnKeyUp(KeyEventArgs kevent)
        {
            // ButtonBase raises Click again when Space is released; the press already clicked on
            // key-down, so Space is not passed to it.
            if (kevent.KeyData != Keys.Space)
            {
                base.OnKeyUp(kevent);
            }
            // Releasing Space ends the keyboard press and applies the same switch and radio rules
            // as a mouse release, with no path test since the key has no position.
            if (kevent.KeyData == Keys.Space)
            {
                this.mouseDown = false;
                // A switch flips on every Space release, whichever way it was set before.
                if (this.ButtonStyle == ButtonStyle.SwitchButton)
                {
                    this.Selected = !this.Selected;
                    return;
                }
                if (this.ButtonStyle == ButtonStyle.RadioButton)
                {
                    if (this.AllowReClickRadioButton)
                    {
                        this.Selected = !this.Selected;
                        return;
                    }
                    this.Selected = true;
                    return;
                }
                // A normal button returns to hover or normal based on the last mouse position.
                this.ShowState = this.BackDrawPath.IsVisible(mousePosition) ? ShowStates.Hover : ShowStates.Normal;
            }
        }
        #endregion

        #region OnResize
        /// <summary>
        /// A size change moves every rectangle and path, so the layout is rebuilt and the control
        /// repainted.
        /// </summary>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            this.OnPaintInvalidate(null, true);
        }
        #endregion

        #region manualToString
        /// <summary>
        /// Gives the button text as the display string, which suits lists and debugger views.
        /// </summary>
        public override string ToString()
        {
            return string.Format("{0}", this.Text);
        }
        #endregion

        #endregion

        #region 事件
        /// <summary>
        /// 在按钮选定状态改变后发生。
        /// </summary>
        [Category("Norneto")]
        [Description("在按钮选定状态改变后发生。")]
        public event EventHandler<EventArgs> SelectedChanged;
        #endregion

        #region 方法
        /// <summary>
        /// Raises SelectedChanged with this button as sender; the Selected setter skips this call
        /// at design time.
        /// </summary>
        void OnSelectedChanged(EventArgs e)
        {
            if (SelectedChanged != null)
            {
                SelectedChanged(this, e);
            }
        }
        #endregion
    }
}

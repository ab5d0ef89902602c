/*
 * Composite input control that wraps one inner TextBoxBase editor and lays out optional image
 * items on its left and right, plus an inline validation message and a custom-drawn border.
 * Property setters and editor events all feed the Invalidate overloads. When asked to reset
 * layout, those overloads call ResetVisibleVariable, which places left items, then right items,
 * then fits the editor and error-tip rectangle into the gap between them, and rebuilds the outline
 * path that OnPaint fills, clips to and strokes. Nothing is laid out, repainted through those
 * overloads or handled by the mouse handlers until the first OnPaint raises mintUpdating from
 * zero. Mouse handlers track hover, selection and press state, swap cursors over clickable items,
 * and raise TextEditerItemClick when press and release land on the same item.
 */
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.Collections.Generic;
using System.ComponentModel;
using System;


namespace Norneto.Windows.Forms {
    /// <summary>
    /// Hosts the editor as a child control and implements ITextBoxBaseOwner so the editor can ask
    /// this control to repaint. The attributes name the default property and event the designer
    /// selects.
    /// </summary>
    [DefaultProperty("Items")]
    [DefaultEvent("ItemClick")]
    public class TextEditer: Control, ITextBoxBaseOwner {

        /// <summary>
        /// Backing value for SkinBackColor. It is initialised to the same color the constructor
        /// assigns, so that constructor assignment is a no-op and does not create the editor.
        /// </summary>
        private System.Drawing.Color backColor = System.Drawing.SystemColors.Window;

        //边框轮廓路径
        private GraphicsPath _piecesGraphicsPath = null;

        //错误提示的区域
        private Rectangle _errorTipRect = Rectangle.Empty;

        //是否正在刷新
        private bool isInvalidate = false;

        //是否处于BeginUpdate状态
        internal bool isBeginUpdated = false;

        //鼠标左键是否按下
        private bool isMouseLeftBueenDown = false;

        //鼠标按下的坐标
        private Point DownPoint;

        //鼠标移动的坐标
        private Point MovePoint;

        #region Norneto.FullFramework GenericCode

        #region IsDesignMode

        [Browsable(false)]
        public bool IsDesignMode {

            get {

                // True when the control is sited in a designer host, or when the license manager
                // reports design time, which covers construction inside the designer before a site
                // exists.
                return this.GetService(typeof(System.ComponentModel.Design.IDesignerHost)) != null || System.ComponentModel.LicenseManager.UsageMode == System.ComponentModel.LicenseUsageMode.Designtime;
            }
        }

        #endregion

        #region Constructor
        /// <summary>
        /// Turns on user painting with double buffering, so the border, items and error tip are
        /// drawn in OnPaint, and keeps the control selectable so it can take focus and pass it on
        /// to the editor.
        /// </summary>
        public TextEditer() {

            SetStyle(ControlStyles.UserPaint
                | ControlStyles.ResizeRedraw
                | ControlStyles.SupportsTransparentBackColor
                | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.DoubleBuffer
                | ControlStyles.OptimizedDoubleBuffer, true);

            // Opaque is switched off so the transparent base background can show through outside
            // the rounded outline path.
            SetStyle(ControlStyles.Opaque, false);
            SetStyle(ControlStyles.Selectable, true);

            // The real fill color is SkinBackColor, painted inside the outline path. The base
            // BackColor stays transparent so the corners outside a rounded border are not filled.
            base.BackColor = System.Drawing.Color.Transparent;

            // Because backColor already holds Window, this assignment changes nothing and does not
            // touch the editor.
            SkinBackColor = System.Drawing.SystemColors.Window;

            // Writes base.ForeColor directly, bypassing the overridden setter, so no editor is
            // created during construction.
            base.ForeColor = System.Drawing.Color.DimGray;
        }
        #endregion

        #region Dispose
        /// <summary>
        /// When disposing is true, the item collection and the current outline path are released.
        /// The editor is detached and disposed on both paths.
        /// </summary>
        protected override void Dispose(bool disposing) {

            if (disposing) {

                if (_itemCollection != null) {

                    _itemCollection.Dispose();
                }

                if (_piecesGraphicsPath != null) {

                    _piecesGraphicsPath.Dispose();
                    _piecesGraphicsPath = null;
                }
            }

            // Unhooks both editor handlers before disposing the editor, so its events can no
            // longer reach this control once it is removed from Controls.
            if (tbText != null) {

                Controls.Remove(tbText);
                tbText.TextChanged -= new EventHandler(tbText_TextChanged);
                tbText.SizeChanged -= new EventHandler(tbText_SizeChanged);
                tbText.Dispose();
            }

            base.Dispose(disposing);
        }
        #endregion

        #region Invalidate
        /// <summary>
        /// The item collection changed: relayout the items and editor and repaint.
        /// </summary>
        internal void RefreshText(TextEditer_RefreshTextModes mode, bool isResetVisibleVariable) {

            // Uses the refresh mode's name as the log identifier and always requests the
            // full-control variant, optionally recomputing the layout first.
            Invalidate(mode.ToString(), isResetVisibleVariable);
        }

        /// <summary>
        /// Convenience overload: an empty rectangle means the whole control is repainted.
        /// </summary>
        internal void Invalidate(string logIDPrev, bool isResetVisibleVariable) {

            Invalidate(logIDPrev, Rectangle.Empty, isResetVisibleVariable);
        }

        /// <summary>
        /// Repaints only the area covered by the given path, without recomputing layout. It applies
        /// the same guards as the rectangle overload and also returns on a null path.
        /// </summary>
        internal void Invalidate(string logIDPrev, GraphicsPath path) {

            // mintUpdating stays zero until the first paint. Until then there is no layout to
            // repaint, so the request is dropped.
            if (mintUpdating == 0) {

                return;
            }

            // Re-entrancy guard: repaint requests raised while one is already being processed are
            // ignored.
            if (isInvalidate) {

                return;
            }

            // Between BeginUpdate and EndUpdate all repaint requests are swallowed. EndUpdate
            // issues one full relayout and repaint afterwards.
            if (isBeginUpdated) {

                return;
            }

            if (ClientRectangle.IsEmpty) {

                return;
            }

            if (path == null) {

                return;
            }

            // Set before the region is built and cleared after it, so any nested Invalidate call
            // made during this one returns early.
            isInvalidate = true;

            if (string.IsNullOrEmpty(logIDPrev)) {

                logIDPrev = "TextEditer.Invalidate";
            }

            // The Region is created from the path only to pass it to Control.Invalidate, and it is
            // disposed right after.
            using (Region region = new Region(path)) {

                Invalidate(region);
            }

            isInvalidate = false;
        }

        /// <summary>
        /// Central repaint entry used by the property setters. When isResetVisibleVariable is true,
        /// the layout of items, editor, error tip and outline path is recomputed before the whole
        /// control is invalidated.
        /// </summary>
        internal void Invalidate(string logIDPrev, Rectangle rect, bool isResetVisibleVariable) {

            //刷新界面时的ID

            if (mintUpdating == 0) {

                return;
            }

            if (isInvalidate) {

                return;
            }

            if (isBeginUpdated) {

                return;
            }

            if (ClientRectangle.IsEmpty) {

                return;
            }

            // Raised for the rest of the call so that property setters touched during
            // ResetVisibleVariable (for example Editer.ScrollBars or Editer.Bounds) cannot trigger
            // a nested repaint.
            isInvalidate = true;

            if (string.IsNullOrEmpty(logIDPrev)) {

                logIDPrev = "TextEditer.Invalidate";
            }


            // Layout runs before invalidation so that the next OnPaint uses the new item bounds
            // and the new path.
            if (isResetVisibleVariable) {

                ResetVisibleVariable();
            }

            //只刷控件
            if (rect == Rectangle.Empty || isResetVisibleVariable) {

                // A layout reset can move anything, so the given rectangle is ignored and the full
                // client area is repainted.
                Invalidate();

            } else {

                // Partial repaint of just the given rectangle, without invalidating child controls
                // such as the editor.
                Invalidate(rect, false);

            }

            isInvalidate = false;
        }

        #endregion

        #region BeginUpdate
        /// <summary>
        /// Only sets the flag. Every Invalidate overload checks it and returns, so several property
        /// changes can be batched.
        /// </summary>
        public void BeginUpdate() {

            isBeginUpdated = true;

        }

        #endregion

        #region EndUpdate
        /// <summary>
        /// The flag must be cleared before the call below, otherwise that call would be swallowed
        /// by its own guard.
        /// </summary>
        public void EndUpdate() {

            isBeginUpdated = false;

            // Always resets the layout, because the batched changes may have affected sizes, items
            // or borders.
            Invalidate("WinForms.Line.EndUpdate", Rectangle.Empty, true);

        }
        #endregion

        #region Property


        /// <summary>
        /// Zero means the control has not painted yet. OnPaint raises it to one on the first paint,
        /// and every layout, repaint and mouse path checks it before doing any work.
        /// </summary>
        private int mintUpdating = 0;


        /// <summary>
        /// 获取或设置控件显示文字的字体。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件显示文字的字体。")]
        public override System.Drawing.Font Font {

            get {

                return base.Font;
            }

            set {

                // Passes a changed font on to the editor. Reading Editer creates the editor on
                // first use.
                if (base.Font != value) {

                    base.Font = value;

                    // No relayout is requested here. A font change that alters the editor's height
                    // reaches the layout through tbText_SizeChanged.
                    Editer.Font = value;
                }
            }
        }


        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(System.Drawing.Color), "DimGray")]
        public override System.Drawing.Color ForeColor {

            get {

                return base.ForeColor;
            }

            set {

                if (base.ForeColor != value) {

                    base.ForeColor = value;

                    Editer.ForeColor = value;
                }
            }
        }

        /// <summary>
        /// 表示当前对象的正常状态下的背景色。
        /// </summary>
        [Description("获取或设置背景色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(System.Drawing.Color), "Window")]
        public System.Drawing.Color SkinBackColor {

            get {

                return backColor;
            }

            set {

                // Only a real change updates the editor's background and repaints. The layout is
                // kept, since a color change does not move anything.
                if (backColor != value) {

                    backColor = value;

                    //更改Editor的颜色
                    Editer.BackColor = value;

                    #region 刷新控件

                    //刷新控件
                    Invalidate("TextEditer.SkinBackColor", Rectangle.Empty, false);

                    #endregion

                }
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示控件是否可以对用户交互作出响应。
        /// </summary>
        [Description("获取或设置一个值，该值指示控件是否可以对用户交互作出响应。")]
        [DefaultValue(true)]
        [Category("Norneto")]
        public new bool Enabled {

            get {

                return base.Enabled;
            }

            set {

                if (base.Enabled != value) {

                    base.Enabled = value;

                    Editer.Enabled = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置编辑框的文本。
        /// </summary>
        public override string Text {

            get {

                return Editer.Text;
            }

            set {

                // In design mode, a value equal to the control's Name is ignored, so the
                // designer's default naming text does not end up in the editor.
                if (IsDesignMode && value == Name) {

                    return;
                }

                if (Editer.Text != value) {

                    Editer.Text = value;
                }
            }
        }

        [Category("Norneto")]
        [Browsable(false)]
        [Description("获取或设置控件的背景色。")]
        [DefaultValue(typeof(System.Drawing.Color), "Transparent")]
        public override System.Drawing.Color BackColor {

            get {

                // The getter always reports Transparent, whatever the setter stored in
                // base.BackColor. The visible fill comes from SkinBackColor.
                return System.Drawing.Color.Transparent;
            }

            set {

                // Stores the value in the base control without repainting or forwarding it to the
                // editor.
                base.BackColor = value;
            }
        }

        #region AllowEmptyText

        /// <summary>
        /// Text验证是否允许为空。
        /// </summary>
        private bool _isAllowEmptyText = true;


        [DefaultValue(true)]
        [Category("Norneto")]
        [Description("是否允许Text属性为空，在非空校验时用到该属性。")]
        public bool AllowEmptyText {

            get {

                return _isAllowEmptyText;
            }

            set {

                if (_isAllowEmptyText != value) {

                    _isAllowEmptyText = value;
                }
            }
        }
        #endregion

        /// <summary>
        /// 创建控件时默认大小。
        /// </summary>
        protected override System.Drawing.Size DefaultSize {

            get {

                // A new control starts 360 by 36 pixels.
                return new Size(360, 36);
            }
        }

        #region Editer

        //文本框
        private TextBoxBase tbText = null;

        [Category("Norneto")]
        [Browsable(false)]
        [Description("内置编辑器。")]
        public TextBoxBase Editer {

            get {

                // The editor is created lazily on first access by any member that reads Editer. It
                // is wired to this control's text and size handlers and added as a child control.
                if (tbText == null) {

                    tbText = new TextBoxBase(this);
                    tbText.TextChanged += new EventHandler(tbText_TextChanged);
                    tbText.SizeChanged += new EventHandler(tbText_SizeChanged);

                    // Adding the editor to Controls makes it a real child window, positioned later
                    // by ResetVisibleVariable through Editer.Bounds.
                    Controls.Add(tbText);
                }

                return tbText;
            }
        }
        #endregion

        #region LostFocusAutoVerify

        //失去焦点自动验证
        private bool _isLostFocusAutoVerify = true;


        [Category("Norneto")]
        [DefaultValue(true)]
        [Description("失去焦点时，是否自动进行非空校验（校验的结果为ErrorTip属性值）。")]
        public bool LostFocusAutoVerify {

            get {

                return _isLostFocusAutoVerify;
            }

            set {

                if (_isLostFocusAutoVerify != value) {

                    _isLostFocusAutoVerify = value;
                }
            }
        }
        #endregion

        #region AllowEdit
        /// <summary>
        /// 是否允许编辑。
        /// </summary>
        [Description("是否允许编辑。")]
        [Category("Norneto")]
        [DefaultValue(true)]
        public bool AllowEdit {

            get {

                return Editer.AllowEdit;
            }

            set {

                if (Editer.AllowEdit != value) {

                    Editer.AllowEdit = value;
                }
            }
        }
        #endregion

        #region ShowContextMenu
        [DefaultValue(true)]
        [Category("Norneto")]
        [Description("是否显示右键菜单。")]
        public bool ShowContextMenu {

            get {

                return Editer.ShowContextMenu;
            }

            set {

                if (Editer.ShowContextMenu != value) {

                    Editer.ShowContextMenu = value;
                }
            }
        }
        #endregion

        #region EmptyTextTip
        [Description("获取或设置当Text属性为空时，编辑框内出现的提示文本。")]
        [DefaultValue("")]
        [Category("Norneto")]
        public string EmptyTextTip {

            get {

                return Editer.EmptyTextTip;
            }

            set {

                if (Editer.EmptyTextTip != value) {

                    Editer.EmptyTextTip = value;
                }
            }
        }


        [Description("获取或设置EmptyTextTip的颜色。")]
        [DefaultValue(typeof(System.Drawing.Color), "DarkGray")]
        [Category("Norneto")]
        public System.Drawing.Color EmptyTextTipColor {

            get {

                return Editer.EmptyTextTipColor;
            }

            set {

                if (Editer.EmptyTextTipColor != value) {

                    Editer.EmptyTextTipColor = value;
                }
            }
        }

        /// <summary>
        /// 为true时表示输入框为多行文本框。该属性可以省去“Editer.Multiline = true;”语句。
        /// </summary>
        [Description("获取或设置一个值，该值指示此控件是否为多行 System.Windows.Forms.TextBox 控件。")]
        [DefaultValue(false)]
        [Category("Norneto")]
        public bool Multiline {

            get {

                return Editer.Multiline;
            }

            set {

                if (Editer.Multiline != value) {

                    Editer.Multiline = value;

                    //刷新界面
                    Invalidate("Norneto.TextEditerControl.Multiline", Rectangle.Empty, true);
                }
            }
        }
        #endregion

        #region ErrorTip
        //提示文本
        string _strErrorTip = string.Empty;

        /// <summary>
        /// 当Text的值验证不通过时（为一个非空字符串），该属性自动写入验证信息。
        /// </summary>
        [Description("获取或设置当控件的Text值验证不通过时的提示信息。该属性存在非空值时即表示验证不通过。")]
        [Category("Norneto")]
        [DefaultValue("")]
        [Browsable(false)]
        public string ErrorTip {

            get {

                return _strErrorTip;
            }

            set {

                if (_strErrorTip != value) {

                    _strErrorTip = value;

                    // A visible tip changes the layout, because the editor shrinks to make room
                    // for it. A width of zero means the tip is never shown, so no relayout is
                    // needed.
                    if (ErrorTipShowWidth > 0) {

                        Invalidate("Norneto.TextEditerControl.ErrorTip", Rectangle.Empty, true);
                    }
                }
            }
        }


        int _intErrorTipShowWidth = 120;
        [Description("获取或设置错误信息的显示宽度，当其等于0时不显示。")]
        [Category("Norneto")]
        [DefaultValue(120)]
        public int ErrorTipShowWidth {

            get {

                return _intErrorTipShowWidth;
            }

            set {

                // Negative widths are clamped to zero, which disables the tip. For example,
                // assigning -10 stores 0.
                if (value < 0) {

                    value = 0;
                }

                if (_intErrorTipShowWidth != value) {

                    _intErrorTipShowWidth = value;

                    Invalidate("Norneto.TextEditerControl.EmptyTextErrorTipShowTime", Rectangle.Empty, true);
                }
            }
        }



        string _strErrorTipEmptyText = string.Empty;
        [Category("Norneto")]
        [Description("获取或设置当Text属性为空时验证错误的提示信息。")]
        [DefaultValue("")]
        public string ErrorTipEmptyText {

            get {

                return _strErrorTipEmptyText;
            }

            set {

                if (_strErrorTipEmptyText != value) {

                    _strErrorTipEmptyText = value;
                }
            }
        }

        #endregion



        #region OffsetX
        //左右外间距离
        private int _intOffsetX = 5;

        /// <summary>
        /// 获取或设置控件内部元素的X轴偏移量。
        /// </summary>
        [Description("获取或设置控件内部元素的X偏移量。")]
        [DefaultValue(5)]
        [Category("Norneto")]
        public int OffsetX {

            get {

                return _intOffsetX;
            }

            set {

                if (_intOffsetX != value) {

                    _intOffsetX = value;

                    #region 刷新控件
                    Invalidate("TextEditer.OffsetX", Rectangle.Empty, true);
                    #endregion
                }
            }
        }
        #endregion

        #region ItemDistance

        //左右外间距离
        private int _intItemDistance = 5;


        /// <summary>
        /// 获取或设置Item之间的间隔距离。
        /// </summary>
        [Description("获取或设置Item之间的间隔距离。")]
        [Category("Norneto")]
        [DefaultValue(5)]
        public int ItemDistance {

            get {

                return _intItemDistance;
            }

            set {

                if (_intItemDistance != value) {

                    _intItemDistance = value;

                    #region 刷新控件
                    Invalidate("TextEditer.ItemDistance", Rectangle.Empty, true);
                    #endregion
                }
            }
        }
        #endregion


        #region Items
        TextEditerItemCollection _itemCollection;

        [Description("获取控件所关联的TextEditerItem集合。")]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        [Category("Norneto")]
        public TextEditerItemCollection Items {

            get {

                // Created lazily with this control as its owner. Dispose releases it only if it
                // was ever created.
                if (_itemCollection == null) {

                    _itemCollection = new TextEditerItemCollection(this);
                }

                return _itemCollection;
            }
        }
        #endregion

        #region BorderRadius

        private int _intBorderRadius = 0;

        [Description("获取或设置控件边框圆角化半径。")]
        [Category("Norneto")]
        [DefaultValue(0)]
        public int BorderRadius {

            get {

                return _intBorderRadius;
            }

            set {

                // Negative radii are clamped to zero. Zero means square corners, and DrawBorder
                // then draws the border as separate edge strips.
                if (value < 0) {

                    value = 0;
                }

                if (_intBorderRadius != value) {

                    _intBorderRadius = value;

                    Invalidate("TextEditer.BorderRadius", Rectangle.Empty, true);
                }
            }
        }
        #endregion

        #region BorderCornerMode

        //圆角方向
        private BorderCornerMode _enumBorderCornerMode = BorderCornerMode.All;

        [DefaultValue(BorderCornerMode.All)]
        [Category("Norneto")]
        [Description("获取或设置边框圆角化方向。")]
        public BorderCornerMode BorderCornerMode {

            get {

                return _enumBorderCornerMode;
            }

            set {

                if (_enumBorderCornerMode != value) {

                    _enumBorderCornerMode = value;

                    Invalidate("TextEditer.BorderCornerMode", Rectangle.Empty, true);
                }
            }
        }
        #endregion


        #region BorderWidth


        //边框宽度
        private int _intBorderWidth = 1;


        [DefaultValue(1)]
        [Category("Norneto")]
        [Description("获取或设置控件边框的宽度(0或1)。")]
        internal int BorderWidthPrvt {

            get {

                // When the control shows as Selected and the stored width is 1, the effective
                // width becomes 2. This thickens the focus border, and ResetVisibleVariable then
                // insets the outline path by one pixel.
                if (ShowState == ShowStates.Selected && _intBorderWidth == 1) {

                    return 2;
                }

                return _intBorderWidth;
            }

            set {

                // The stored width is clamped to the range 0 to 1. For example, 5 becomes 1 and -3
                // becomes 0.
                if (value < 0) {

                    value = 0;
                }

                if (value > 1) {

                    value = 1;
                }

                if (_intBorderWidth != value) {

                    _intBorderWidth = value;

                    Invalidate("TextEditer.BorderWidth", Rectangle.Empty, true);
                }
            }
        }
        #endregion

        #region BorderLayout

        private BorderLayout _enumBorderLayout = BorderLayout.All;

        /// <summary>
        /// 边框样式。
        /// </summary>
        [DefaultValue(BorderLayout.All)]
        [Category("Norneto")]
        [Description("获取或设置控件的四周边框。")]
        public BorderLayout BorderLayout {

            get {

                return _enumBorderLayout;
            }

            set {

                if (_enumBorderLayout != value) {

                    _enumBorderLayout = value;

                    #region 刷新控件
                    // Only a repaint is needed: the edge flags affect DrawBorder, not the layout
                    // or the outline path.
                    Invalidate("TextEditer.BorderStyle", Rectangle.Empty, false);
                    #endregion
                }
            }
        }
        #endregion

        #region BorderColorNormal

        private Color _colorBorderColorNormal = Color.DarkGray;

        [Category("Norneto")]
        [Description("获取或设置控件边框颜色(通常状态)。")]
        [DefaultValue(typeof(System.Drawing.Color), "DarkGray")]
        public Color BorderColorNormal {

            get { return _colorBorderColorNormal; }

            set {

                if (!_colorBorderColorNormal.Equals(value)) {
                    _colorBorderColorNormal = value;
                    #region 刷新控件

                    Invalidate("TextEditer.BorderColorNormal", Rectangle.Empty, false);

                    #endregion

                }
            }
        }
        #endregion

        #region BorderColorHover

        private Color _colorBorderColorHover = Color.FromArgb(52, 188, 223);

        [Description("获取或设置控件边框颜色(鼠标悬停(热跟踪)时展示的状态)。")]
        [DefaultValue(typeof(System.Drawing.Color), "52, 188, 223")]
        [Category("Norneto")]
        public Color BorderColorHover {

            get {

                return _colorBorderColorHover;
            }

            set {

                if (_colorBorderColorHover != value) {

                    _colorBorderColorHover = value;

                    #region 刷新控件

                    Invalidate("TextEditer.BorderColorHover", Rectangle.Empty, false);

                    #endregion

                }
            }
        }

        #endregion

        #region BorderColorSelected

        private Color _colorBorderColorSelected = Color.FromArgb(52, 188, 223);

        [Category("Norneto")]
        [Description("获取或设置控件边框颜色(获取焦点时)。")]
        [DefaultValue(typeof(System.Drawing.Color), "52, 188, 223")]
        public Color BorderColorSelected {

            get {

                return _colorBorderColorSelected;
            }

            set {

                if (_colorBorderColorSelected != value) {

                    _colorBorderColorSelected = value;

                    #region 刷新控件

                    Invalidate("TextEditer.BorderColorSelected", Rectangle.Empty, false);

                    #endregion

                }
            }
        }
        #endregion

        #region BorderColorError

        private Color _colorBorderColorError = Color.Red;

        [Category("Norneto")]
        [Description("获取或设置控件边框的颜色(验证不通过的错误状态)。")]
        [DefaultValue(typeof(System.Drawing.Color), "Red")]
        public Color BorderColorError {

            get {

                return _colorBorderColorError;
            }

            set {

                if (_colorBorderColorError != value) {

                    _colorBorderColorError = value;

                    #region 刷新控件

                    Invalidate("TextEditer.BorderColorError", Rectangle.Empty, false);

                    #endregion

                }
            }
        }
        #endregion

        #region BorderColorDisabled

        private Color _colorBorderColorDisabled = Color.Gray;

        [Description("获取或设置控件边框的颜色(不可用状态)。")]
        [Category("Norneto")]
        [DefaultValue(typeof(System.Drawing.Color), "Gray")]
        public Color BorderColorDisabled {

            get {

                return _colorBorderColorDisabled;
            }

            set {

                if (_colorBorderColorDisabled != value) {

                    _colorBorderColorDisabled = value;

                    #region 刷新控件

                    Invalidate("TextEditer.BorderColorDisabled", Rectangle.Empty, false);

                    #endregion

                }
            }
        }
        #endregion

        #endregion

        #region 内部成员

        #region TextChanced
        /// <summary>
        /// Any edit to the text clears the validation message. Through the ErrorTip setter, this
        /// relayouts the control so the editor regains the space the tip was using.
        /// </summary>
        void tbText_TextChanged(object sender, EventArgs e) {


            //清空验证消息
            ErrorTip = string.Empty;


        }

        #endregion

        #region UpdateSize
        void tbText_SizeChanged(object sender, EventArgs e) {

            // Grows the control when the editor outgrows it, keeping two pixels above and below.
            // For example, an editor height of 21 inside a control 20 high sets Height to 25. The
            // control never shrinks here.
            if (Editer.Height + 4 > Height) {
                Height = Editer.Height + 4;
            }

            Invalidate("TextEditer.SizeChanged", Rectangle.Empty, true);
        }

        #endregion

        #region ResetVisibleVariable
        //重新计算字符图写区域
        private void ResetVisibleVariable() {

            // Layout depends on a created editor and a real client size, so it is skipped until
            // the first paint.
            if (mintUpdating == 0) {

                return;
            }

            //错误提示的区域
            _errorTipRect = Rectangle.Empty;

            int y, width, height, intEditorX;

            //区域
            Rectangle rclient = ClientRectangle;

            // Left-aligned items are placed from the left edge plus OffsetX. The running x then
            // becomes the editor's left edge.
            intEditorX = rclient.Left + OffsetX;

            //前缀开始坐标
            foreach (TextEditerItem item in Items) {

                if (item.Image == null) {

                    continue;
                }

                if (item.RightToLeftLayout == false) {

                    Rectangle r = ClientRectangle;
                    // Vertically centers each image. For example, a 36-pixel-high client and a
                    // 16-pixel image give y = 10.
                    y = (r.Height - item.ImageSize.Height) / 2;

                    item.SetBounds(new Rectangle(intEditorX, ClientRectangle.Top + y, item.ImageSize.Width, item.ImageSize.Height));

                    // Moves past the image and the gap. With OffsetX 5, a 16-wide image and
                    // ItemDistance 5, the first item sits at x 5 and the editor start moves to 26.
                    intEditorX += item.ImageSize.Width + ItemDistance;

                    // An item that would start beyond the right edge gets empty bounds, so it is
                    // neither drawn nor hit-tested. The running x has already advanced past it.
                    if (intEditorX > ClientRectangle.Right) {

                        //多出来的放不下
                        item.SetBounds(Rectangle.Empty);
                    }
                }
            }
            //后缀开始坐标
            Rectangle r2 = ClientRectangle;
            // Right-aligned items are placed leftwards from the right edge minus OffsetX. On a
            // 360-wide client, the first 16-wide item sits at x 339, and the right limit then
            // drops to 334.
            int intItemRight = r2.Right - OffsetX;


            foreach (TextEditerItem item in Items) {

                if (item.Image == null) {

                    continue;
                }

                if (item.RightToLeftLayout) {

                    Rectangle r = ClientRectangle;

                    y = (r.Height - item.ImageSize.Height) / 2;

                    // Each right item ends at the current right limit, and the limit then moves
                    // left by the image width plus ItemDistance.
                    item.SetBounds(new Rectangle(intItemRight - item.ImageSize.Width, ClientRectangle.Top + y, item.ImageSize.Width, item.ImageSize.Height));

                    intItemRight -= item.ImageSize.Width + ItemDistance;


                    // Once the right limit has crossed the editor start, there is no room left, so
                    // the item gets empty bounds.
                    if (intEditorX > intItemRight) {
                        //多出来的放不下
                        item.SetBounds(Rectangle.Empty);
                    }
                }
            }

            //显示编辑框
            if (intItemRight > intEditorX) {

                // The editor is laid out only when space remains between the left and right items.
                // Otherwise it is hidden below.
                height = 0;

                if (Multiline) {

                    Rectangle r = ClientRectangle;

                    // A multiline editor fills the height minus OffsetX at top and bottom and gets
                    // a vertical scroll bar. For example, a client height of 36 with OffsetX 5
                    // gives y 5 and height 26.
                    y = r.Top + OffsetX;

                    Rectangle r1 = ClientRectangle;

                    height = r1.Height - 2 * OffsetX;

                    Editer.ScrollBars = ScrollBars.Vertical;

                } else {

                    Rectangle r = ClientRectangle;

                    // A single-line editor keeps its own height and is centered. For example, a
                    // 21-high editor in a 36-high client gets y = 7 through integer division.
                    y = r.Top + (ClientRectangle.Height - Editer.Height) / 2;

                    height = Editer.Height;
                }

                // A non-empty ErrorTip with a positive show width reserves a strip at the right
                // end of the free space. For example, with a right limit of 334 and width 120, the
                // tip starts at 214.
                if (ErrorTipShowWidth > 0 && string.IsNullOrEmpty(ErrorTip) == false) {
                    _errorTipRect = new Rectangle(intItemRight - ErrorTipShowWidth, y, ErrorTipShowWidth, Editer.Height);

                    // The editor takes the space left of the tip. In the example, it spans from 26
                    // to 214, a width of 188. If the tip overlaps the editor start, the width
                    // becomes zero.
                    if (_errorTipRect.Left > intEditorX) {

                        width = _errorTipRect.Left - intEditorX;

                    } else {

                        width = 0;
                    }

                } else {

                    if (intItemRight > intEditorX) {

                        width = intItemRight - intEditorX;

                    } else {

                        width = 0;
                    }

                }

                Editer.Bounds = new Rectangle(intEditorX, y, width, height);

                // A zero-width editor is hidden rather than left as an invisible child.
                Editer.Visible = width > 0;

            } else {

                // No room between the left and right items: the editor is hidden, and the
                // error-tip rectangle stays empty, so no tip is drawn either.
                Editer.Visible = false;
            }


            //RectangleF轮廓			

            //取客户端矩阵
            RectangleF rg = ClientRectangle;

            // Only the thickened selected border (width 2) insets the path by half the pen width
            // on each side, so the stroke stays inside the client area.
            if (BorderWidthPrvt > 1) {

                rg.X += BorderWidthPrvt / 2f;
                rg.Y += BorderWidthPrvt / 2f;

                rg.Width -= BorderWidthPrvt;
                rg.Height -= BorderWidthPrvt;
            }

            // The outline path is built one pixel smaller so its right and bottom edges fall
            // inside the client area. For example, an unselected 360 by 36 control gets a path
            // over 0,0,359,35, and a selected one gets 1,1,357,33.
            rg.Width -= 1;
            rg.Height -= 1;

            // The new path is used for the background fill, the paint clip and the hover hit test,
            // and it is also stroked as the border when the radius is positive.
            _piecesGraphicsPath = Renderer.CreateCornerPath(rg, BorderRadius, BorderCornerMode);
        }
        #endregion

        #region DrawBackground
        private void DrawBackground(Graphics graphics) {

            // The current smoothing mode is saved and restored only when it was changed, that is,
            // for a rounded shape without a border.
            System.Drawing.Drawing2D.SmoothingMode old = graphics.SmoothingMode;

            //设置抗点画
            if (BorderWidthPrvt == 0 && BorderRadius > 0) {
                graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;
            }

            // A disabled control is filled with the system Control color instead of SkinBackColor.
            // The brush comes from Renderer and is not disposed here.
            Brush brushBgk = Renderer.GetBrush(Enabled ? SkinBackColor : System.Drawing.SystemColors.Control);
            graphics.FillPath(brushBgk, _piecesGraphicsPath);

            if (BorderWidthPrvt == 0 && BorderRadius > 0) {
                graphics.SmoothingMode = old;
            }
        }
        #endregion


        #region DrawPrefixSuffix
        private void DrawPrefixSuffix(Graphics graphics, TextEditerItem item) {

            // Items without an image are skipped, which matches the layout, where such items get
            // no bounds.
            if (item.Image == null) {

                return;
            }

            //GDI+ 高质量插补模式
            System.Drawing.Drawing2D.InterpolationMode oldInterplotationMode = graphics.InterpolationMode;
            graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;

            //////////////////////////////////////////////////////////////////

            if (isMouseLeftBueenDown) {

                RectangleF i;

                // While the left button is held down on a clickable item, the image is drawn one
                // pixel lower and one pixel shorter, which gives a pressed look.
                if (item.GetBounds().Contains(DownPoint) && item.AllowClick) {

                    i = item.GetBounds();
                    i.Y += 1;
                    i.Height -= 1;

                    graphics.DrawImage(item.Image, i);

                } else {

                    // Items the press did not land on, and items that are not clickable, are drawn
                    // at their normal bounds.
                    graphics.DrawImage(item.Image, item.GetBounds());
                }

            } else {

                graphics.DrawImage(item.Image, item.GetBounds());
            }
            //////////////////////////////////////////////////////////////////
            //GDI+ 平滑模式

            graphics.InterpolationMode = oldInterplotationMode;
        }

        #endregion

        #region DrawErrorTip
        private void DrawErrorTip(Graphics graphics) {

            if (string.IsNullOrEmpty(ErrorTip) || ErrorTipShowWidth <= 0) {

                return;
            }

            if (_errorTipRect.IsEmpty) {

                return;
            }

            // A fresh 9-point font is created and disposed on each paint of the tip.
            using (Font fontMessage = new Font("Microsoft YaHei", 9)) {
                // Flags keep the message on one line, draw '&' literally instead of as a mnemonic
                // underline, and align the text to the bottom of the tip rectangle.
                System.Windows.Forms.TextFormatFlags formatFlag =
                System.Windows.Forms.TextFormatFlags.Default |
                System.Windows.Forms.TextFormatFlags.SingleLine |
                System.Windows.Forms.TextFormatFlags.WordBreak;

                //移除使用默认前缀处理字符的标志。使用该标志后，将不处理"&"为下划线
                formatFlag |= System.Windows.Forms.TextFormatFlags.NoPrefix;

                //底部垂直对齐
                formatFlag |= System.Windows.Forms.TextFormatFlags.Bottom;

                // The message is drawn in the error border color, so it matches the red-style
                // error outline.
                Renderer.DrawText(graphics,
                        ErrorTip,
                        fontMessage,
                        _errorTipRect,
                        BorderColorError,
                        formatFlag);
            }
        }

        #endregion

        #region DrawBorder

        private void DrawBorder(Graphics graphics) {

            // Nothing is drawn when the effective width is zero, or when corners are square and no
            // edge flag is set.
            if (BorderWidthPrvt <= 0 || BorderRadius == 0 && BorderLayout == BorderLayout.None) {

                return;
            }

            Color colorBorderColor = BorderColorNormal;

            // Color priority: disabled first, then any validation error, then the selected state,
            // then hover, and finally the normal color.
            if (Enabled) {

                if (string.IsNullOrEmpty(ErrorTip) == true) {

                    if (ShowState == ShowStates.Selected) {

                        colorBorderColor = BorderColorSelected;

                    } else if (ShowState == ShowStates.Hover) {

                        colorBorderColor = BorderColorHover;

                    } else {

                        //使用常态颜色
                    }

                } else {

                    colorBorderColor = BorderColorError;
                }

            } else {

                colorBorderColor = BorderColorDisabled;
            }


            // Rounded corners stroke the outline path. BorderLayout is ignored in this case, so
            // all four sides are drawn.
            if (BorderRadius > 0) {

                Renderer.DrawBorder(graphics, _piecesGraphicsPath, colorBorderColor, BorderWidthPrvt);

            } else {

                Rectangle r = ClientRectangle;

                Rectangle rText;

                // Square corners fill one strip per flagged edge, each as thick as the effective
                // border width, along the full client edge.
                if (BorderLayout.HasFlag(BorderLayout.Left)) {

                    rText = new Rectangle(r.Left, r.Top, BorderWidthPrvt, r.Height);

                    Renderer.FillRectangle(graphics, rText, colorBorderColor);
                }

                if (BorderLayout.HasFlag(BorderLayout.Right)) {

                    rText = new Rectangle(r.Right - BorderWidthPrvt, r.Top, BorderWidthPrvt, r.Height);

                    Renderer.FillRectangle(graphics, rText, colorBorderColor);
                }

                if (BorderLayout.HasFlag(BorderLayout.Top)) {

                    rText = new Rectangle(r.Left, r.Top, r.Width, BorderWidthPrvt);

                    Renderer.FillRectangle(graphics, rText, colorBorderColor);
                }

                if (BorderLayout.HasFlag(BorderLayout.Bottom)) {

                    rText = new Rectangle(r.Left, r.Bottom - BorderWidthPrvt, r.Width, BorderWidthPrvt);

                    Renderer.FillRectangle(graphics, rText, colorBorderColor);
                }
            }

        }

        #endregion

        #region OnPaint
        /// <summary>
        /// Paint order is background, design-time editor outline, then items and error tip clipped
        /// to the outline path, and finally the border outside the clip, so the clip cannot cut it.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e) {

            System.Drawing.Graphics graphics = e.Graphics;

            try {


                //确保到第一次绘图时Edit初始化成功。此操作必须在构造函数中延迟到Control.Handle被创建后，否则Handle会为IntPtr.Zero。
                //此控件使用AllPaintingInWmPaint绘图，这意味着工作线程绘图在UI线程的WM_PAINT信息下。
                if (mintUpdating == 0) {
                    // The first paint is where the layout first runs. From this point on, the
                    // Invalidate guards and mouse handlers accept work.
                    mintUpdating++;
                    ResetVisibleVariable();
                }


                //绘制背景
                DrawBackground(graphics);


                // In the designer, a dashed outline marks the editor's bounds so the position of
                // the inner editor is visible.
                if (IsDesignMode) {

                    Pen pen = Renderer.GetPen(Color.DimGray, 1f);

                    //保存原来的值
                    DashStyle old = pen.DashStyle;
                    pen.DashStyle = DashStyle.Dash;


                    Renderer.DrawBorder(
                        graphics,
                        new RectangleF(Editer.Left - 1, Editer.Top - 1, Editer.Width + 1, Editer.Height + 1),
                        Color.DimGray);


                    pen.DashStyle = old;
                }


                // Saves the paint clip, so it can be restored before the border is drawn and used
                // to skip items outside the damaged area.
                RectangleF oldRect = graphics.ClipBounds;

                // For a full repaint, the clip is simply replaced by the outline path. For a
                // partial repaint, it is intersected with the path, so drawing stays inside both.
                if (graphics.ClipBounds == ClientRectangle) {

                    graphics.SetClip(_piecesGraphicsPath);

                } else {

                    graphics.SetClip(_piecesGraphicsPath, CombineMode.Intersect);
                }

                //绘制前后缀
                foreach (TextEditerItem item in Items) {

                    if (item.GetBounds().IsEmpty) {

                        continue;
                    }

                    // The test rectangle is grown by one pixel in height before checking it
                    // against the damaged area.
                    Rectangle r = item.GetBounds();
                    r.Height += 1;

                    if (oldRect.IntersectsWith(r)) {

                        DrawPrefixSuffix(graphics, item);
                    }
                }


                // DrawErrorTip draws nothing when the layout reserved no tip rectangle.
                DrawErrorTip(graphics);

                // The clip is restored so that a border with an inset or thickened stroke is not
                // trimmed by the path clip.
                graphics.SetClip(oldRect);

                //强制绘制Border
                DrawBorder(graphics);



            } catch (System.Exception error) {


                // Any drawing failure is reported through Renderer instead of escaping from the
                // paint handler.
                Renderer.Exception(graphics, error, this.BackColor);


            }
        }

        #endregion

        #region 鼠标键盘


        #region ShowState

        /// <summary>
        /// 当前的显示状态。影响控件边框、字体颜色的绘制等。
        /// </summary>
        private ShowStates _state = ShowStates.Normal;

        /// <summary>
        /// 控件状态。
        /// </summary>
        [Browsable(false)]
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState {

            // The editor's own Selected or Hover state takes precedence, so focus or hover inside
            // the child editor still shows the matching border on this control.
            get {

                if (Editer.ShowState == ShowStates.Selected || Editer.ShowState == ShowStates.Hover) {

                    return Editer.ShowState;
                }

                return _state;
            }

            set {

                // Setting the state stores only this control's part. A change repaints the control
                // without relayout, unless the effective border width change requires it
                // elsewhere.
                if (_state != value) {

                    _state = value;

                    //触发窗体重绘
                    Invalidate("TextEditer.State", Rectangle.Empty, false);
                }
            }
        }
        #endregion

        #region CursorHover

        /// <summary>
        /// 处于选中(鼠标悬停)状态时的控件光标。
        /// </summary>
        private Cursor _cursorHover = Cursors.Hand;

        /// <summary>
        /// 获取或设置当鼠标悬停(热跟踪)时，使用的光标。当设置为Default则不变换光标。
        /// </summary>
        [Description("当鼠标悬停(热跟踪)时，使用的光标。当设置为Default则不变换光标。")]
        [DefaultValue(typeof(System.Windows.Forms.Cursor), "Hand")]
        [Category("Norneto")]
        public Cursor CursorHover {

            get {

                return _cursorHover;
            }

            set {

                if (_cursorHover != value) {

                    _cursorHover = value;
                }
            }
        }
        #endregion

        #region CursorPressed

        /// <summary>
        /// 按下时的控件光标。
        /// </summary>
        private Cursor _cursorMousePressed = Cursors.WaitCursor;

        [Category("Norneto")]
        [Description("当鼠标或键盘按下时，使用的光标。当设置为Default则不变换光标。")]
        [DefaultValue(typeof(System.Windows.Forms.Cursor), "WaitCursor")]
        public Cursor CursorPressed {

            get {

                return _cursorMousePressed;
            }

            set {

                if (_cursorMousePressed != value) {

                    _cursorMousePressed = value;
                }
            }
        }
        #endregion

        #region PointCursor
        /// <summary>
        /// 控件原来的光标。
        /// </summary>
        private Cursor _oldCursor = null;


        /// <summary>
        /// 根据TextEditItem的属性，改变控件鼠标的形状。
        /// </summary>
        private void PointToChangeCursor(ShowStates showStates) {

            // Swaps the cursor based on the requested state and the item under the press or move
            // point. The first swap stores the previous cursor in _oldCursor so it can be restored
            // later.
            TextEditerItem item;

            // The Pressed state changes the cursor only while the left button is down, only when
            // CursorPressed is not Default, and only if the press point is on a clickable item.
            if (showStates == ShowStates.Pressed) {

                //判断是否是鼠标按下。按下默认要不变换光标的，除非设置按下时的光标变换“CursorMousePressed”属性。
                if (isMouseLeftBueenDown == false) {

                    return;
                }

                //不变换鼠标光标的情况
                if (CursorPressed == Cursors.Default) {

                    return;
                }

                //确定是否处于Item的范围内
                item = GetItem(DownPoint);

                if (item != null) {

                    // The original cursor is captured only once, so repeated swaps never overwrite
                    // it with CursorHover or CursorPressed.
                    if (_oldCursor == null) {

                        _oldCursor = this.Cursor;

                    }

                    Cursor = CursorPressed;

                } else {

                    //不在Item范围内就什么也不做。
                }

            } else if (showStates == ShowStates.Hover) {

                //鼠标按下时不改变光标
                if (isMouseLeftBueenDown) {

                    // While the button is held down, the pressed cursor stays in place even as the
                    // mouse moves.
                    return;
                }


                //不变换鼠标光标的情况
                if (CursorHover == Cursors.Default) {

                    return;
                }


                // The original cursor is captured before the hit test, so leaving an item can
                // always restore it.
                if (_oldCursor == null) {

                    _oldCursor = this.Cursor;
                }

                //确定是否处于Item的范围内。原理：移动过程中，判断鼠标是否在Item上，如果是则换上悬停光标，否则换回原来的光标
                item = GetItem(MovePoint);

                // Over a clickable item the hover cursor is shown, and anywhere else the original
                // cursor is shown.
                if (item != null) {

                    //在Item范围内，则换上悬停光标
                    Cursor = CursorHover;

                } else {

                    // A null _oldCursor is not possible here, because it was set just above.
                    Cursor = _oldCursor;
                }


            } else {

                //鼠标没有按下
                if (isMouseLeftBueenDown == false) {

                    //已经记录了鼠标原来的样式
                    if (_oldCursor != null) {

                        //检查当前鼠标光标样式时候为原来被记录下的样式
                        if (Cursor != _oldCursor) {

                            // Restores the original cursor after a release, but only when a cursor
                            // was recorded and the button is no longer down.
                            Cursor = _oldCursor;

                        }
                    }

                }
            }
        }
        #endregion

        #region OnMouseDown
        /// <summary>
        /// A press focuses the control, records the left-button press point, marks the control
        /// Selected and may swap in the pressed cursor.
        /// </summary>
        protected override void OnMouseDown(MouseEventArgs e) {

            base.OnMouseDown(e);

            // Focused also returns true when the editor has focus, so clicking on the frame does
            // not steal focus from an editor that already holds it.
            if (Focused == false) {

                Focus();
            }


            //确保到第一次绘图时Edit初始化成功。此操作必须在构造函数中延迟到Control.Handle被创建后，否则Handle会为IntPtr.Zero。
            //此控件使用AllPaintingInWmPaint绘图，这意味着工作线程绘图在UI线程的WM_PAINT信息下。
            if (mintUpdating == 0) {
                return;
            }

            Point p = new Point(e.X, e.Y);

            // Only the left button starts a press, and other buttons just focus the control. The
            // recorded point is later compared with the release point.
            if (e.Button == MouseButtons.Left) {

                isMouseLeftBueenDown = true;
                DownPoint = p;

                // If the control is already Selected, the state setter would not repaint, so the
                // control is repainted explicitly to show the pressed item image.
                if (ShowState != ShowStates.Selected) {

                    ShowState = ShowStates.Selected;

                } else {

                    Invalidate("Norneto.WinForms.TextEditer.OnMouseDown", Rectangle.Empty, false);
                }
                //改变鼠标光标形状
                PointToChangeCursor(ShowStates.Pressed);
            }
        }
        #endregion

        #region OnMouseMove
        /// <summary>
        /// Tracks the pointer for the hover cursor and sets the Hover or Normal state by
        /// hit-testing the outline path. A Selected control keeps its state.
        /// </summary>
        protected override void OnMouseMove(MouseEventArgs e) {

            base.OnMouseMove(e);

            //确保到第一次绘图时Edit初始化成功。此操作必须在构造函数中延迟到Control.Handle被创建后，否则Handle会为IntPtr.Zero。
            //此控件使用AllPaintingInWmPaint绘图，这意味着工作线程绘图在UI线程的WM_PAINT信息下。
            if (mintUpdating == 0) {
                return;
            }

            MovePoint = new Point(e.X, e.Y);

            //悬停
            //不修改_tabbedGruopState为Select的状态
            if (ShowState != ShowStates.Selected && _piecesGraphicsPath != null) {

                // For example, with a rounded path, a point in a cut-off corner counts as outside,
                // so the state stays Normal there.
                ShowState = _piecesGraphicsPath.IsVisible(MovePoint) ? ShowStates.Hover : ShowStates.Normal;
            }

            //改变鼠标光标形状
            PointToChangeCursor(ShowStates.Hover);
        }
        #endregion

        #region OnMouseUp
        /// <summary>
        /// A click fires only when both press and release fall on the same clickable item.
        /// Releasing over a different item or over empty space raises no event.
        /// </summary>
        protected override void OnMouseUp(MouseEventArgs e) {

            base.OnMouseUp(e);

            //确保到第一次绘图时Edit初始化成功。此操作必须在构造函数中延迟到Control.Handle被创建后，否则Handle会为IntPtr.Zero。
            //此控件使用AllPaintingInWmPaint绘图，这意味着工作线程绘图在UI线程的WM_PAINT信息下。
            if (mintUpdating == 0) {
                return;
            }

            Point p = new Point(e.X, e.Y);

            if (e.Button == MouseButtons.Left) {

                // Cleared before the repaint below, so the pressed item is redrawn at its normal
                // position.
                isMouseLeftBueenDown = false;

                //判断的Item
                TextEditerItem sDown = GetItem(DownPoint);

                TextEditerItem sMove = GetItem(p);

                // Repaints only the pressed item's bounds, undoing its one-pixel offset without
                // relayout.
                if (sDown != null) {

                    //刷新“按下”时的界面
                    Invalidate("Norneto.WinForms.TextEditer.OnMouseDown",
                        sDown.GetBounds(), false);
                }


                //是否处于同一个item上，且非空
                if (sDown == sMove && sMove != null) {

                    OnItemClick(new TextEditerItemClickEventArgs(sDown));
                }



                //改变鼠标光标形状
                if (sMove == null) {

                    //改变状态不掉控件重绘
                    PointToChangeCursor(ShowStates.Normal);

                } else {

                    // Back over an item: the hover cursor is shown, unless CursorHover is Default,
                    // in which case the original cursor is restored.
                    PointToChangeCursor(
                    CursorHover == Cursors.Default ? ShowStates.Normal : ShowStates.Hover);

                }
            }
        }
        #endregion

        #region OnMouseLeave
        /// <summary>
        /// Leaving the control drops hover to Normal. A Selected control stays Selected until it
        /// loses focus through OnLeave.
        /// </summary>
        protected override void OnMouseLeave(EventArgs e) {

            base.OnMouseLeave(e);

            //确保到第一次绘图时Edit初始化成功。此操作必须在构造函数中延迟到Control.Handle被创建后，否则Handle会为IntPtr.Zero。
            //此控件使用AllPaintingInWmPaint绘图，这意味着工作线程绘图在UI线程的WM_PAINT信息下。
            if (mintUpdating == 0) {
                return;
            }

            //不该表选中状态为正常状态
            if (ShowState != ShowStates.Selected) {

                ShowState = ShowStates.Normal;
            }
        }
        #endregion

        #region OnGotFocus
        /// <summary>
        /// Focus given to this control is passed straight on to the inner editor, which is where
        /// keyboard input goes.
        /// </summary>
        protected override void OnGotFocus(EventArgs e) {

            base.OnGotFocus(e);

            Editer.Focus();
        }
        #endregion

        #region Focused
        /// <summary>
        /// Counts focus on the inner editor as focus on the control, because OnGotFocus always
        /// moves focus into the editor.
        /// </summary>
        public override bool Focused {

            get {

                if (base.Focused) {

                    return true;

                } else {

                    return Editer.Focused;
                }
            }
        }
        #endregion

        #region OnLostFocus
        protected override void OnLostFocus(EventArgs e) {

            base.OnLostFocus(e);

            bool ctFo = base.Focused;
            bool i = Editer.Focused;
            bool x = Focused;
        }

        /// <summary>
        /// Leaving the control, including moving focus out of its editor, returns the frame to the
        /// Normal state and repaints the border.
        /// </summary>
        protected override void OnLeave(EventArgs e) {

            base.OnLeave(e);

            ShowState = ShowStates.Normal;
        }
        #endregion

        #region OnResize
        /// <summary>
        /// Any size change recomputes item, editor and tip positions and rebuilds the outline path.
        /// </summary>
        protected override void OnResize(EventArgs e) {

            base.OnResize(e);

            Invalidate("TextEditer.Resize", Rectangle.Empty, true);
        }
        #endregion

        #region ToString
        /// <summary>
        /// 返回此实例的字符串表示形式。
        /// </summary>
        public override string ToString() {


            // The string representation shows the current editor text wrapped in a fixed format.
            return string.Format("文本框内容:\"{0}\"。", Text);
        }
        #endregion

        #region RequiredFieldVerify

        /// <summary>
        /// 非空值检查验证。返回true则验证通过，否则验证未通过。
        /// </summary>
        public bool RequiredFieldVerify() {

            // Passes when empty text is allowed, or when the text is non-empty. For example, with
            // AllowEmptyText false, an empty Text fails and a single space passes.
            bool validPass = AllowEmptyText == true
                || AllowEmptyText == false && string.IsNullOrEmpty(this.Text) == false;


            if (validPass == true) {

                //有效的Text则清空验证提示框
                this.ErrorTip = string.Empty;

            } else {

                // Falls back to a built-in message when no custom empty-text message is set.
                // Assigning ErrorTip relayouts the control to show the tip.
                this.ErrorTip = string.IsNullOrEmpty(ErrorTipEmptyText)
                  ? "不能不输入内容。"
                  : ErrorTipEmptyText;
            }

            return validPass;
        }
        #endregion

        #region GetItem
        /// <summary>
        /// 根据指定的点，返回元素集合中处于此点且允许单击的Item对象。如果该点不在任何Item内，则返回null。
        /// </summary>
        /// <param name="point">要检查的点</param>
        private TextEditerItem GetItem(Point point) {


            // Scans items in collection order and returns the first clickable item whose laid-out
            // bounds contain the point. Items pushed out of the layout have empty bounds and are
            // never returned.
            foreach (TextEditerItem item in Items) {

                Rectangle r = item.GetBounds();

                // Empty bounds (an item without an image, or one that did not fit) and
                // non-clickable items never take part in the hit test.
                if (r.IsEmpty || item.AllowClick == false) {

                    continue;
                }

                if (item.GetBounds().Contains(point) == true) {

                    return item;
                }

            }

            return null;
        }
        #endregion


        #region OnItemClick

        /// <summary>
        /// 在控件的TextEditerItem被单击时发生。
        /// </summary>
        [Description("在控件的TextEditerItem被单击时发生。")]
        [Category("Norneto")]
        public event System.EventHandler<TextEditerItemClickEventArgs> TextEditerItemClick;
        #region OnItemClick
        private void OnItemClick(TextEditerItemClickEventArgs e) {

            // The delegate is copied to a local first, so a handler removed between the null check
            // and the call cannot cause a null invocation.
            System.EventHandler<TextEditerItemClickEventArgs> handler = TextEditerItemClick;

            if (handler != null) {

                handler(this, e);
            }
        }
        #endregion


        #endregion


        #endregion

        #region Invalidate
        /// <summary>
        /// Lets the inner editor request a full repaint. This goes directly to Control.Invalidate,
        /// so it skips this control's first-paint, re-entrancy and BeginUpdate guards and never
        /// relayouts.
        /// </summary>
        void ITextBoxBaseOwner.Invalidate() {
            Invalidate();
        }
        #endregion
        #endregion
        #endregion
    }
}

/*
 * Draws a custom combo box that hosts a lazily created text editor and any drop-down control shown
 * in a popup. It keeps either a single Value or a Values list in step with the editor text and a
 * ListBox selection. OnPaint lays out the arrow button, editor bounds and clip path through
 * ResetRectangles, then fills the background and draws the button and border. Property setters
 * request repaints through ReDraw and _ReDraw, which do nothing while initializing, suspended or
 * before the first paint. All value changes go through SetNewValue or SetValues, which resolve
 * items, block reentry and raise ValueChanged.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Data;

namespace Norneto.Windows.Forms {
    /// <summary>
    /// ComboBox的基类。
    /// </summary>
    [ToolboxItem(false)]
    [DefaultProperty("DropDownOepnStyle")]
    [DefaultEvent("ValueChanged")]
    public class ComboBoxBase : Control, ISupportInitialize, ITextBoxBaseOwner {

        #region Color Fileds

        /// <summary>
        /// The editor's BackColor is kept equal to this in SkinBackColor, and DrawBackColor fills
        /// the clip path with it while enabled; a disabled control uses SystemColors.Control
        /// instead.
        /// </summary>
        Color _skinBackColor = SystemColors.Window;//背景色

        #endregion

        #region 其他私有字段 Private Fields

        /// <summary>
        /// Created on first access through the Editer getter, which also adds it to Controls and
        /// hooks its SizeChanged and LostFocus; the constructor already reads Editer, so this is
        /// set from construction on.
        /// </summary>
        private TextBoxOfComboBox _editer;//Norneto.Windows.Forms.TextBoxOfComboBox类的域

        /// <summary>
        /// Used only while no ListBox is attached as drop-down control; once _listBox is set,
        /// DataSource reads and writes go to the ListBox and this field is no longer consulted.
        /// </summary>
        private object _dataSource;//数据源

        private string _displayMember = string.Empty;//显示项

        /// <summary>
        /// FindItemFromDataSource needs both this and DisplayMember when a data source is set; if
        /// either is empty it shows an error box and resolves nothing.
        /// </summary>
        private string _valueMember = string.Empty;//取值项

        private string _formatString = string.Empty;//格式字符串

        /// <summary>
        /// Read through SelectionMode while _listBox is null; Value is ignored in MultiSimple mode
        /// and Values in One mode, so this decides which of the two setters takes effect.
        /// </summary>
        private ListBoxSelectionMode _selectionMode = ListBoxSelectionMode.One;//下拉ListBox的选择模式

        /// <summary>
        /// Taken from the drop-down control by a type test in SetDropDownControl; when non-null,
        /// item lookup goes through FindItemFromListBox instead of the data source, and its
        /// SelectedValueChanged drives the value.
        /// </summary>
        internal ListBox _listBox;//控件中使用的ListBox类

        /// <summary>
        /// 下拉框内容控件的容器。
        /// </summary>
        public UserControl _dropDownContainer;

        /// <summary>
        /// 弹出的下拉框。
        /// </summary>
        public ToolStripDropDown _toolStripDropDown;

        /// <summary>
        /// True between ISupportInitialize.BeginInit and EndInit; during that span repaint requests
        /// and layout are skipped, and Value and Values store the given object directly without
        /// lookup or events.
        /// </summary>
        internal bool _IsInitializeing;//是否正在初始化

        /// <summary>
        /// Stays 0 until the first OnPaint increments it; ResetRectangles, _ReDraw and the mouse
        /// handlers all return early while it is 0, so the layout and the clip path exist only
        /// after the control has painted once.
        /// </summary>
        private int LoadCompleteCount;//绘制计数，为0时表示尚未加载完毕

        /// <summary>
        /// Rebuilt by ResetRectangles from the client rectangle, border width, radius and corner
        /// mode; it serves as the background fill shape, the paint clip, the rounded border outline
        /// and the hover hit test in OnMouseMove.
        /// </summary>
        private GraphicsPath _path;//控件的绘制路径

        /// <summary>
        /// Reentry guard for the ReDraw methods: ResetRectangles moves the editor, which can raise
        /// its SizeChanged and call ReDraw again; while this is true such nested calls return at
        /// once.
        /// </summary>
        private bool _IsInBeginUpdate;//是否正在进行重绘

        /// <summary>
        /// A flag rather than a counter, so one EndUpdate resumes painting however many BeginUpdate
        /// calls came before it.
        /// </summary>
        internal bool _SuspendPaint;//是否暂停绘制

        /// <summary>
        /// Set on any left press in OnMouseDown, not only on the arrow; OnMouseUp clears it,
        /// DrawButton shows the pressed look only if _downPoint lies in the arrow, and the hover
        /// cursor is not switched while it is set.
        /// </summary>
        private bool _arrowMouseDown;//下拉按钮是否被按下

        private Point _downPoint;//鼠标按下时的位置

        private Point _curPoint;//鼠标当前的位置

        private bool _arrowMouseHover;//鼠标是否悬停在下拉按钮上

        /// <summary>
        /// Captured the first time the hover cursor is applied, so that moving off the arrow
        /// restores the cursor the control had before.
        /// </summary>
        private Cursor _currentCursor;//原来的光标

        /// <summary>
        /// True while SetNewValue or SetValues update the editor text and list selection; any value
        /// setting reached in that window returns at once, so the editor or the ListBox cannot feed
        /// the change back.
        /// </summary>
        private bool _flag_setNewValueOrValues;//是否正在设置值

        /// <summary>
        /// Holds the resolved value, not the raw input: SetNewValue stores the ValueMember cell or
        /// item Value found by lookup, or the input itself when nothing matched. During
        /// initialization the Value setter writes the raw object here.
        /// </summary>
        internal object _value;//单选时的当前值

        #endregion

        #region 构造函数 Constructors

        /// <summary>
        /// 初始化 ComboBoxBase 类的新实例。
        /// </summary>
        public ComboBoxBase()
            : base() {
            // ResizeRedraw with UserPaint makes every size change repaint through OnPaint;
            // SupportsTransparentBackColor has to be on before base.BackColor is set to
            // Color.Transparent below, because Windows Forms rejects a transparent back colour
            // otherwise.
            SetStyle(ControlStyles.UserPaint
                | ControlStyles.ResizeRedraw
                | ControlStyles.SupportsTransparentBackColor
                | ControlStyles.AllPaintingInWmPaint
                | ControlStyles.DoubleBuffer
                | ControlStyles.OptimizedDoubleBuffer
                , true);
            SetStyle(ControlStyles.Opaque, false);
            SetStyle(ControlStyles.Selectable, true);

            // The container is added to Controls hidden; it parents the drop-down control and
            // follows that control's size through _dropDownControl_SizeChanged.
            this._dropDownContainer = new UserControl();
            this._dropDownContainer.BackColor = Color.Transparent;
            this._dropDownContainer.Visible = false;
            Controls.Add(this._dropDownContainer);

            base.AutoSize = false;
            // Reading Editer here creates the editor and adds it to Controls. TabStop false keeps
            // the editor out of the tab order, since the combo itself is Selectable and passes
            // focus on to the editor in OnGotFocus.
            this.Editer.TabStop = false;
            base.BackColor = Color.Transparent;
            base.ForeColor = Color.DimGray;
        }

        #endregion

        #region 属性 Properties

        #region 为隐藏基类的属性而设置的属性 die属性

        /// <summary>
        /// 获取或设置控件显示文字的字体。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件显示文字的字体。")]
        public override Font Font {
            get { return base.Font; }
            // The font is pushed to the editor and, when one is set, to the drop-down control, so
            // all of them render with the same font; an equal value does nothing.
            set {
                if (base.Font != value) {
                    base.Font = value;
                    this.Editer.Font = value;
                    if (this.DropDownControl != null)
                        this.DropDownControl.Font = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "DimGray")]
        public override Color ForeColor {
            get { return base.ForeColor; }
            set {
                if (base.ForeColor != value) {
                    base.ForeColor = value;
                    this.Editer.ForeColor = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置背景色。")]
        [DefaultValue(typeof(Color), "Window")]
        public Color SkinBackColor {
            get { return this._skinBackColor; }
            // Besides a repaint without re-layout, the editor's back colour is kept equal so the
            // editor blends into the filled background.
            set {
                if (this._skinBackColor != value) {
                    this._skinBackColor = value;
                    this.Editer.BackColor = value;
                    ReDraw("SkinBackColor", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置一个值，该值指示控件是否可以对用户交互作出响应。
        /// </summary>
        [DefaultValue(true)]
        [Category("Norneto")]
        [Description("获取或设置一个值，该值指示控件是否可以对用户交互作出响应。")]
        public new bool Enabled {
            get { return base.Enabled; }
            // Hides Control.Enabled with new, so code that holds a plain Control reference sets
            // the base property and the editor is not updated through it.
            set {
                if (base.Enabled != value) {
                    base.Enabled = value;
                    this.Editer.Enabled = value;
                }
            }
        }

        #endregion

        #region 编辑器属性 Editer属性

        /// <summary>
        /// 内置编辑器。
        /// </summary>
        [Browsable(false)]
        [Category("Norneto")]
        [Description("内置编辑器。")]
        public TextBoxOfComboBox Editer {
            // The first access builds the editor with this control as owner and subscribes to its
            // size and focus-loss events; Dispose undoes both subscriptions.
            get {
                if (this._editer == null) {
                    this._editer = new TextBoxOfComboBox(this);
                    this._editer.SizeChanged += new EventHandler(_edit_SizeChanged);
                    this._editer.LostFocus += new EventHandler(_edit_LostFocus);
                    Controls.Add(this._editer);
                }
                return this._editer;
            }
        }

        /// <summary>
        /// 获取或设置与此控件关联的文本。（覆盖基类的属性，并进行相应的数据重定向。）
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public override String Text {
            //Text属性对于窗体而言是其Caption，对于TextBoxBase类而言是其内容
            //这里不在控件本身上重绘内容，而是重定向到其内置编辑器上。
            get { return this.Editer.Text; }
            // Text is only a view onto the editor, and an unchanged value is not reassigned.
            // Setting Text does not change Value; that happens when the editor loses focus.
            set {
                if (this.Editer.Text != value)
                    this.Editer.Text = value;
            }
        }

        /// <summary>
        /// 是否允许编辑。
        /// </summary>
        [Category("Norneto")]
        [Description("是否允许编辑。")]
        [DefaultValue(true)]
        public bool AllowEdit {
            get { return this.Editer.AllowEdit; }
            set {
                if (this.Editer.AllowEdit != value)
                    this.Editer.AllowEdit = value;
            }
        }

        /// <summary>
        /// 是否显示右键菜单。
        /// </summary>
        [Category("Norneto")]
        [Description("是否显示右键菜单。")]
        [DefaultValue(true)]
        public bool ShowContextMenu {
            get { return this.Editer.ShowContextMenu; }
            set {
                if (this.Editer.ShowContextMenu != value)
                    this.Editer.ShowContextMenu = value;
            }
        }

        /// <summary>
        /// 获取或设置当Text属性为空时，编辑框内出现的提示文本。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置当Text属性为空时，编辑框内出现的提示文本。")]
        [DefaultValue("")]
        public string EmptyTextTip {
            get { return this.Editer.EmptyTextTip; }
            set {
                if (this.Editer.EmptyTextTip != value)
                    this.Editer.EmptyTextTip = value;
            }
        }

        /// <summary>
        /// 获取或设置EmptyTextTip的颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置EmptyTextTip的颜色。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color EmptyTextTipColor {
            get { return this.Editer.EmptyTextTipColor; }
            set {
                if (this.Editer.EmptyTextTipColor != value)
                    this.Editer.EmptyTextTipColor = value;
            }
        }

        #endregion

        #region 下拉框ListBox属性 ListBox属性

        /// <summary>
        /// 获取或设置此 ComboBoxBase 的数据源。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置此 ComboBoxBase 的数据源。")]
        [AttributeProvider(typeof(IListSource))]
        [DefaultValue(null)]
        [RefreshProperties(RefreshProperties.Repaint)]
        public object DataSource {
            // DataSource, DisplayMember, ValueMember, FormatString and SelectionMode all follow
            // the same split: with a ListBox attached they read and write the ListBox, otherwise
            // the private fields of this class.
            get {
                if (this._listBox != null)
                    return this._listBox.DataSource;
                return this._dataSource;
            }
            set {
                if (this._listBox != null) {
                    if (this._listBox.DataSource != value)
                        this._listBox.DataSource = value;
                } else {
                    if (this._dataSource != value)
                        this._dataSource = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置要为此 ComboBoxBase 显示的属性。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置要为此 ComboBoxBase 显示的属性。")]
        [DefaultValue("")]
        public string DisplayMember {
            get {
                if (this._listBox != null)
                    return this._listBox.DisplayMember;
                return this._displayMember;
            }
            set {
                if (this._listBox != null) {
                    if (this._listBox.DisplayMember != value)
                        this._listBox.DisplayMember = value;
                } else {
                    if (this._displayMember != value)
                        this._displayMember = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置一个属性，该属性将用作 ComboBoxBase 中的项的实际值。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置一个属性，该属性将用作 ComboBoxBase 中的项的实际值。")]
        [DefaultValue("")]
        public string ValueMember {
            get {
                if (this._listBox != null)
                    return this._listBox.ValueMember;
                return this._valueMember;
            }
            set {
                if (this._listBox != null) {
                    if (this._listBox.ValueMember != value)
                        this._listBox.ValueMember = value;
                } else {
                    if (this._valueMember != value)
                        this._valueMember = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置格式说明符字符，指示如何显示值。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置格式说明符字符，指示如何显示值。")]
        [DefaultValue("")]
        public string FormatString {
            get {
                if (this._listBox != null)
                    return this._listBox.FormatString;
                return this._formatString;
            }
            set {
                if (this._listBox != null) {
                    if (this._listBox.FormatString != value)
                        this._listBox.FormatString = value;
                } else {
                    if (this._formatString != value)
                        this._formatString = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置 ComboBoxBase 的选定行为，单选或者多选。单选时值存储于Value，多选时值存储于Values。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置 ComboBoxBase 的选定行为，单选或者多选。单选时值存储于Value，多选时值存储于Values。")]
        [DefaultValue(ListBoxSelectionMode.One)]
        public ListBoxSelectionMode SelectionMode {
            get {
                if (this._listBox != null)
                    return this._listBox.SelectionMode;
                return this._selectionMode;
            }
            set {
                if (this._listBox != null) {
                    if (this._listBox.SelectionMode != value)
                        this._listBox.SelectionMode = value;
                } else {
                    if (this._selectionMode != value)
                        this._selectionMode = value;
                }
            }
        }

        #endregion

        #region 不需要Browsable(true)属性但必须保留的属性

        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的背景色。")]
        [DefaultValue(typeof(Color), "Transparent")]
        [Browsable(false)]
        public override Color BackColor {
            // The getter always reports Transparent, whatever was set, while the setter still
            // passes the colour to the base control; the visible background comes from
            // SkinBackColor.
            get { return Color.Transparent; }
            set {
                base.BackColor = value;
            }
        }

        /// <summary>
        /// 获取默认大小。
        /// </summary>
        protected override Size DefaultSize {
            // At height 36, ResetRectangles computes (36 - 4) / 2 = 16 for the arrow size, which
            // is below 18, so the arrow size is taken from the editor height instead.
            get { return new Size(150, 36); }
        }

        #endregion

        #region ComboBoxBase类自有属性

        #region 其它属性 other properties

        private int _offsetX = 5;//TextBoxOfComboBox前面的偏移量
        /// <summary>
        /// 获取或设置控件内部元素的X偏移量。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件内部元素的X偏移量。")]
        [DefaultValue(5)]
        public int OffsetX {
            get {
                return this._offsetX;
            }
            set {
                if (this._offsetX != value) {
                    this._offsetX = value;
                    // OffsetX moves the editor's left edge and so changes its width, hence a
                    // re-layout (true) rather than a plain repaint.
                    ReDraw("OffsetX", true);
                }
            }
        }

        private int _borderRadius = 0;//控件边框圆角化半径
        /// <summary>
        /// 获取或设置控件边框圆角化半径。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框圆角化半径。")]
        [DefaultValue(0)]
        public int BorderRadius {
            get {
                return this._borderRadius;
            }
            set {
                // Negative radii are clamped to 0, meaning square corners; with 0, DrawBoder fills
                // per-side strips instead of stroking the path.
                if (value < 0) value = 0;
                if (this._borderRadius != value) {
                    this._borderRadius = value;
                    ReDraw("BorderRadius", true);
                }
            }
        }

        private BorderCornerMode _borderCornerMode = BorderCornerMode.All;//边框圆角化方向
        /// <summary>
        /// 获取或设置边框圆角化方向。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置边框圆角化方向。")]
        [DefaultValue(BorderCornerMode.All)]
        public BorderCornerMode BorderCornerMode {
            get {
                return this._borderCornerMode;
            }
            set {
                if (this._borderCornerMode != value) {
                    this._borderCornerMode = value;
                    ReDraw("BorderCornerMode", true);
                }
            }
        }

        private int _borderSize = 1;//控件边框的宽度
        /// <summary>
        /// 获取或设置控件边框的宽度(0或1)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框的宽度(0或1)。")]
        [DefaultValue(1)]
        internal int _BorderSize {//存储此值的私有域_borderSize的访问器，使用了自动更新绘制
            // Reports 2 while the control is Selected and the stored width is 1, which gives a
            // thicker focus border. Example: stored 1 and focused gives 2, stored 1 and unfocused
            // gives 1, stored 0 always gives 0.
            get {
                if (this._ShowState == ShowStates.Selected && this._borderSize == 1)
                    return 2;
                return this._borderSize;
            }
            set {
                // The stored width is clamped to 0 or 1; for example 5 becomes 1 and -3 becomes 0.
                if (value < 0)
                    value = 0;
                if (value > 1)
                    value = 1;
                if (this._borderSize != value) {
                    this._borderSize = value;
                    ReDraw("BorderSize", true);
                }
            }
        }

        private BorderLayout _borderLayout = BorderLayout.All;//控件的四周边框
        /// <summary>
        /// 获取或设置控件的四周边框。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的四周边框。")]
        [DefaultValue(BorderLayout.All)]
        public BorderLayout BorderLayout {
            get {
                return this._borderLayout;
            }
            set {
                if (this._borderLayout != value) {
                    this._borderLayout = value;
                    // The layout only decides which sides DrawBoder fills, so a repaint without
                    // re-layout is enough.
                    ReDraw("BorderLayout", false);
                }
            }
        }

        #endregion


        #region 控件状态颜色属性

        private Color _borderColorNormal = Color.DarkGray;//控件边框颜色(通常状态)
        /// <summary>
        /// 获取或设置控件边框颜色(通常状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框颜色(通常状态)。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color BorderColorNormal {
            get {
                return this._borderColorNormal;
            }
            set {
                if (!this._borderColorNormal.Equals(value)) {
                    this._borderColorNormal = value;
                    // Colour changes only repaint (false), because they do not move the arrow or
                    // the editor and do not change the path.
                    ReDraw("BorderColorNormal", false);
                }
            }
        }

        private Color _borderColorHover = Color.FromArgb(52, 188, 223);//控件边框颜色(鼠标悬停(热跟踪)时展示的状态)
        /// <summary>
        /// 获取或设置控件边框颜色(鼠标悬停(热跟踪)时展示的状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框颜色(鼠标悬停(热跟踪)时展示的状态)。")]
        [DefaultValue(typeof(Color), "52, 188, 223")]
        public Color BorderColorHover {
            get {
                return this._borderColorHover;
            }
            set {
                if (this._borderColorHover != value) {
                    this._borderColorHover = value;
                    ReDraw("BorderColorHover", false);
                }
            }
        }

        private Color _borderColorSelected = Color.FromArgb(52, 188, 223);//控件边框颜色(获取焦点时)
        /// <summary>
        /// 获取或设置控件边框颜色(获取焦点时)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框颜色(获取焦点时)。")]
        [DefaultValue(typeof(Color), "52, 188, 223")]
        public Color BorderColorSelected {
            get {
                return this._borderColorSelected;
            }
            set {
                if (this._borderColorSelected != value) {
                    this._borderColorSelected = value;
                    ReDraw("BorderColorSelected", false);
                }
            }
        }

        private Color _borderColorDisabled = Color.Gray;//控件边框的颜色(不可用状态)
        /// <summary>
        /// 获取或设置控件边框的颜色(不可用状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件边框的颜色(不可用状态)。")]
        [DefaultValue(typeof(Color), "Gray")]
        public Color BorderColorDisabled {
            get {
                return this._borderColorDisabled;
            }
            set {
                if (this._borderColorDisabled != value) {
                    this._borderColorDisabled = value;
                    ReDraw("BorderColorDisabled", false);
                }
            }
        }

        private Color _backColorOfButton = Color.Gainsboro;//按钮的背景色
        /// <summary>
        /// 获取或设置按钮的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置按钮的背景色。")]
        [DefaultValue(typeof(Color), "Gainsboro")]
        public Color BackColorButton {
            get {
                return this._backColorOfButton;
            }
            set {
                if (this._backColorOfButton != value) {
                    this._backColorOfButton = value;
                    ReDraw("ButtonColor", false);
                }
            }
        }

        private Color _foreColorOfButton = Color.Gray;//按钮的前景色
        /// <summary>
        /// 获取或设置按钮的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置按钮的前景色。")]
        [DefaultValue(typeof(Color), "Gray")]
        public Color ForeColorButton {
            get {
                return this._foreColorOfButton;
            }
            set {
                if (this._foreColorOfButton != value) {
                    this._foreColorOfButton = value;
                    ReDraw("ArrowColor", false);
                }
            }
        }

        #endregion

        #region 下拉弹出框 DropDown相关属性

        /// <summary>
        /// 获取一个值，该值指示该控件是否处于“设计”模式（此时集成到 Visual Studio 的 .NET Framework 设计器中）。
        /// </summary>
        [Browsable(false)]
        public bool IsDesignMode {
            get {
                // True when a designer host service is available or the license manager reports
                // design time; OnPaint uses it to draw the dashed editor outline.
                return this.GetService(typeof(IDesignerHost)) != null || LicenseManager.UsageMode == LicenseUsageMode.Designtime;
            }
        }

        private bool _droppedDown = false;//此下拉框是否正在显示
        /// <summary>
        /// 获取一个值，该值指示下拉框是否正在显示。
        /// </summary>
        [Category("Norneto")]
        [Description("获取一个值，该值指示下拉框是否正在显示。")]
        [Browsable(false)]
        public bool DroppedDown {
            get {
                return this._droppedDown;
            }
            internal set {
                // DrawButton reads this to point the arrow up while the popup is shown.
                this._droppedDown = value;
            }
        }

        private DropDownOepnStyle _dropDownOepnStyle = DropDownOepnStyle.DropDownButton;//下拉框打开类型
        /// <summary>
        /// 获取或设置下拉框打开类型。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置下拉框打开类型。")]
        [DefaultValue(DropDownOepnStyle.DropDownButton)]
        public DropDownOepnStyle DropDownOepnStyle {
            get {
                return this._dropDownOepnStyle;
            }
            set {
                if (this._dropDownOepnStyle != value) {
                    this._dropDownOepnStyle = value;
                }
            }
        }

        /// <summary>
        /// 0 makes the width follow the control: ResetRectangles sets the drop-down control to
        /// ClientRectangle.Width - 2, and ShowDropDown then sizes the popup to that width + 2.
        /// </summary>
        private int _dropDownWidth = 0;//下拉框的宽度
        /// <summary>
        /// 获取或设置下拉框的宽度。默认为0，即与 ComboBoxBase 控件的长度一样。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置下拉框的宽度。默认为0，即与 ComboBoxBase 控件的长度一样。")]
        [DefaultValue(0)]
        public int DropDownWidth {
            get {
                return this._dropDownWidth;
            }
            set {
                if (this._dropDownWidth != value) {
                    this._dropDownWidth = value;
                }
            }
        }

        private bool _dropDownCanResize = true;//下拉框是否可以调整其大小
        /// <summary>
        /// 获取或设置下拉框是否可以调整其大小。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置下拉框是否可以调整其大小。")]
        [DefaultValue(true)]
        public bool DropDownCanResize {
            get {
                return this._dropDownCanResize;
            }
            set {
                if (this._dropDownCanResize != value) {
                    this._dropDownCanResize = value;
                }
            }
        }

        private Control _dropDownControl;//内嵌的下拉框的控件
        /// <summary>
        /// 内置下拉控件。
        /// </summary>
        [Category("Norneto")]
        [Description("内置下拉控件。")]
        [Browsable(false)]
        public Control DropDownControl {
            get {
                return this._dropDownControl;
            }
            set {
                // Null is ignored, so the drop-down control cannot be cleared through this
                // property.
                if (value == null) return;
                if (this._dropDownControl != value) {
                    // The old control is detached only if it is still in the container: it is
                    // removed, its handlers are unsubscribed, and if it is a ListBox its selection
                    // handler is too. _listBox is taken from the old control here only to unhook
                    // it; SetDropDownControl then sets it from the new one.
                    if (this._dropDownControl != null && this._dropDownContainer.Controls.Contains(this._dropDownControl)) {
                        this._dropDownContainer.Controls.Remove(this._dropDownControl);
                        this._dropDownControl.SizeChanged -= new EventHandler(_dropDownControl_SizeChanged);
                        this._dropDownControl.LostFocus -= new EventHandler(_dropDownControl_LostFocus);
                        this._listBox = this._dropDownControl as ListBox;
                        if (this._listBox != null)
                            this._listBox.SelectedValueChanged -= new EventHandler<ListBoxItemEventArgs>(_listBox_SelectedValueChanged);
                    }
                    SetDropDownControl(value);
                }
            }
        }

        #endregion

        #endregion

        #endregion

        #region 方法 Methods

        #region override基类的方法

        /// <summary>
        /// 释放由 Control 使用的资源。
        /// </summary>
        /// <param name="disposing">true 表示释放托管资源和非托管资源；false 仅表示释放非托管资源。</param>
        protected override void Dispose(bool disposing) {
            // Order of disposal: path, then editor (removed from Controls and unhooked first),
            // then the container with the drop-down control it holds, then the popup, and last the
            // ListBox handler; all of this runs only when disposing is true.
            if (disposing) {
                if (this._path != null) {
                    this._path.Dispose();
                    this._path = null;
                }

                if (this._editer != null) {
                    this.Controls.Remove(this._editer);
                    this._editer.SizeChanged -= new EventHandler(_edit_SizeChanged);
                    this._editer.LostFocus -= new EventHandler(_edit_LostFocus);
                    this._editer.Dispose();
                }
                if (this._dropDownContainer != null) {
                    this.Controls.Remove(this._dropDownContainer);
                    this._dropDownContainer.Dispose();
                }
                if (this._toolStripDropDown != null)
                    this._toolStripDropDown.Dispose();
                if (this._listBox != null)
                    this._listBox.SelectedValueChanged -= new EventHandler<ListBoxItemEventArgs>(_listBox_SelectedValueChanged);
            }
            base.Dispose(disposing);
        }

        #endregion

        #region ISupportInitialize 成员

        /// <summary>
        /// 表示窗体或控件已初始化。
        /// </summary>
        void ISupportInitialize.BeginInit() {
            // Between BeginInit and EndInit, designer-generated property assignments neither
            // repaint nor resolve values.
            _IsInitializeing = true;
        }

        /// <summary>
        /// 表示窗体或控件结束初始化。
        /// </summary>
        void ISupportInitialize.EndInit() {
            // Clears the flag and asks for a full re-layout repaint; ReDraw still does nothing if
            // the control has not painted yet, in which case the first OnPaint does the layout.
            _IsInitializeing = false;
            ReDraw("EndInit", true);
        }

        #endregion

        #region 在 OnPaint重写 中调用的方法

        /// <summary>
        /// 重写 OnPaint 方法。
        /// </summary>
        /// <param name="e">包含事件数据的 PaintEventArgs。</param>
        protected override void OnPaint(PaintEventArgs e) {
            Graphics g = e.Graphics;
            try {
                // The counter is raised before ResetRectangles is called, because ResetRectangles
                // returns at once while the count is 0; in the other order the first paint would
                // have no path to fill or clip with.
                if (this.LoadCompleteCount == 0) {//第一次绘制时表示加载完毕
                    this.LoadCompleteCount++;
                    ResetRectangles();
                }
                DrawBackColor(g);//绘制背景色

                //以下代码在ComboBoxBase的控件的设计阶段时绘制虚线框，用于展示覆盖在控件上的透明内置编辑器的位置(只出现在设计阶段)。
                if (IsDesignMode) {
                    // In the designer the layout is recomputed on every paint, so the dashed
                    // outline follows the editor while the control is resized at design time.
                    ResetRectangles();
                    Pen p = Renderer.GetPen(Color.DimGray, 1f);
                    // The pen's dash style is saved and put back, so the pen handed out by
                    // Renderer.GetPen is left as it was found.
                    DashStyle ds = p.DashStyle;
                    p.DashStyle = DashStyle.Dash;
                    Renderer.DrawBorder(g, new Rectangle(this.Editer.Left - 1, this.Editer.Top - 1, this.Editer.Width + 1, this.Editer.Height + 1), Color.DimGray);
                    p.DashStyle = ds;
                }

                //以下代码设置剪裁区域
                RectangleF oldclip = g.ClipBounds;//记录剪裁区域
                // When the whole client area is repainted, the clip can be the path itself. For a
                // partial repaint, such as only ArrowRect after a hover change, the path is
                // intersected with the existing clip so nothing outside the invalidated area is
                // touched.
                if (g.ClipBounds == ClientRectangle)
                    g.SetClip(this._path);
                else//将剪裁区域与新绘图区域求交
                    g.SetClip(this._path, CombineMode.Intersect);
                //绘制下拉按钮
                if (oldclip.IntersectsWith(this.ArrowRect))
                    DrawButton(g, this.ArrowRect);

                // The clip is restored before the border is drawn, so a border on the path edge or
                // on the client edges is not cut by the path clip.
                g.SetClip(oldclip);
                //绘制边框
                DrawBoder(g);
            } catch (Exception ex) {
                // An exception during painting is caught and drawn by Renderer.Exception instead
                // of leaving OnPaint.
                Renderer.Exception(g, ex, this.BackColor);
            }
        }

        #endregion

        #endregion

        #region 自有方法

        #region 绘图方法 DrawMethod

        /// <summary>
        /// Empty until the first layout; the mouse handlers check IsEmpty before hit-testing, and
        /// OnPaint draws the button only when the clip touches it.
        /// </summary>
        private Rectangle _arrowRect;
        internal Rectangle ArrowRect {
            get { return this._arrowRect; }
            set { this._arrowRect = value; }
        }

        /// <summary>
        /// Convenience overload: repaints the whole control, after a re-layout when
        /// isResetRectangle is true.
        /// </summary>
        internal void ReDraw(string debugState, bool isResetRectangle) {
            _ReDraw(debugState, Rectangle.Empty, isResetRectangle);
        }

        /// <summary>
        /// Invalidates only the region the given path covers; unlike _ReDraw it does not check
        /// LoadCompleteCount, and a null path is ignored.
        /// </summary>
        internal void ReDraw(string debugState, GraphicsPath path) {
            if (_IsInitializeing) return;
            if (_IsInBeginUpdate) return;
            if (_SuspendPaint) return;
            if (ClientRectangle.IsEmpty) return;
            if (path == null) return;
            _IsInBeginUpdate = true;
            if (string.IsNullOrEmpty(debugState)) debugState = "(empty) ";
            using (Region rgn = new Region(path)) {
                Invalidate(rgn);
            }
            _IsInBeginUpdate = false;
        }

        /// <summary>
        /// Guards in order: initializing, not yet painted, already inside a redraw, suspended,
        /// zero-size client area. A given rect is invalidated without child controls (false), but a
        /// re-layout always invalidates everything, because the arrow, editor and path may all have
        /// moved.
        /// </summary>
        internal void _ReDraw(string debugState, Rectangle rect, bool isResetRectangle) {
            if (_IsInitializeing) return;
            if (this.LoadCompleteCount == 0) return;
            if (_IsInBeginUpdate) return;
            if (_SuspendPaint) return;
            if (ClientRectangle.IsEmpty) return;
            _IsInBeginUpdate = true;
            if (string.IsNullOrEmpty(debugState)) debugState = "(empty) ";
            if (isResetRectangle) ResetRectangles();
            if (rect == Rectangle.Empty || isResetRectangle)
                Invalidate();
            else
                Invalidate(rect, false);
            _IsInBeginUpdate = false;
        }

        /// <summary>
        /// 标记控件为正在批处理更新，在调用EndUpdate方法前暂停绘制。
        /// </summary>
        public void BeginUpdate() {
            // All ReDraw requests are dropped while suspended; nothing is queued.
            _SuspendPaint = true;
        }

        /// <summary>
        /// 结束批处理更新，并恢复绘制。
        /// </summary>
        public void EndUpdate() {
            // Because suspended requests were dropped, ending the batch always requests one full
            // re-layout repaint.
            _SuspendPaint = false;
            ReDraw("endBatchUpdate", true);
        }

        /// <summary>
        /// 重置绘制区域。
        /// </summary>
        private void ResetRectangles() {

            // The layout depends on the client size and the editor's size, so it is skipped during
            // initialization and before the first paint.
            if (_IsInitializeing) return;//初始化期间不计算
            if (this.LoadCompleteCount == 0) return;

            this.ArrowRect = Rectangle.Empty;

            // Arrow button size: half the height minus 4, capped at 20, replaced by the editor
            // height minus 2 when below 18, then made even. Example: height 50 gives 23, capped to
            // 20; height 42 gives 19, which is odd, so 18.
            int h = (ClientRectangle.Height - 4) / 2;
            if (h > 20) h = 20;
            else if (h < 18) h = this.Editer.Height - 2;
            int _tempNum = 0;
            // DivRem is used only for the remainder; an odd size is reduced by one, so h is even
            // from here on.
            Math.DivRem(h, 2, out _tempNum);
            if (_tempNum != 0) h--;
            int w = h;//这里给下拉按钮宽度赋值
            int y = ClientRectangle.Top + (ClientRectangle.Height - h) / 2;//按钮Y坐标
            // A square button 4 pixels in from the right edge and centred vertically; example:
            // width 150, height 42 and h 18 give the rectangle (128, 12, 18, 18).
            this.ArrowRect = new Rectangle(ClientRectangle.Right - 4 - w, y, w, h);//创建箭头所在区域

            // The editor gets what remains after OffsetX on the left and the button plus 8 pixels
            // on the right. Example: 150 - 5 - 18 - 8 = 119, so the editor spans x 5 to 124, with
            // a 4-pixel gap to the button at 128. If nothing remains, the editor is hidden instead
            // of being given a zero or negative width.
            int _tmp_ncalc = ClientRectangle.Width - this.OffsetX - w - 8;
            if (_tmp_ncalc > 0) {
                this.Editer.Bounds = new Rectangle(ClientRectangle.Left + this.OffsetX, ClientRectangle.Top + (ClientRectangle.Height - this.Editer.Height) / 2, _tmp_ncalc, this.Editer.Height);
                this.Editer.Visible = true;
            } else {
                this.Editer.Visible = false;
            }

            //设置下拉控件宽度
            if (this.DropDownControl != null)
                this.DropDownControl.Width = this.DropDownWidth > 0 ? this.DropDownWidth : this.ClientRectangle.Width - 2;

            // For a 2-pixel focus border the rectangle is inset by 1 on each side, so the stroke
            // lies inside the control. Both dimensions then lose 1 more so the right and bottom
            // edges stay inside the client area. Example: 150x42 while selected becomes (1, 1,
            // 147, 39).
            RectangleF rect = ClientRectangle;//根据边框宽度计算绘制区域
            if (this._BorderSize > 1) {
                rect.X += this._BorderSize / 2f;
                rect.Y += this._BorderSize / 2f;
                rect.Width -= this._BorderSize;
                rect.Height -= this._BorderSize;
            }
            rect.Width -= 1;
            rect.Height -= 1;
            this._path = Renderer.CreateCornerPath(rect, BorderRadius, this.BorderCornerMode);

        }

        private void DrawBackColor(Graphics g) {
            SmoothingMode sm = g.SmoothingMode;
            // Anti-aliasing is turned on only for a borderless rounded shape, where the filled
            // curve itself forms the visible edge; the previous mode is restored after the fill.
            if (_BorderSize == 0 && BorderRadius > 0)//因为绘制剪辑和画刷都有边框，所以如果不平滑的话会出现白色背景
                g.SmoothingMode = SmoothingMode.AntiAlias;
            g.FillPath(Renderer.GetBrush(this.Enabled ? SkinBackColor : SystemColors.Control), this._path);
            if (_BorderSize == 0 && BorderRadius > 0)//因为绘制剪辑和画刷都有边框，所以如果不平滑的话会出现白色背景
                g.SmoothingMode = sm;
        }

        /// <summary>
        /// 绘制按钮。
        /// </summary>
        /// <param name="g">System.Drawing.Graphics对象。</param>
        /// <param name="clipRect">下拉按钮的矩形。</param>
        private void DrawButton(Graphics g, Rectangle clipRect) {
            // An empty rectangle draws nothing. Hover fills the button with BackColorButton first.
            // A press that started in the button adds a translucent grey overlay and draws the
            // arrow 1 pixel lower, then returns, so the up/down choice below is skipped.
            if (clipRect.IsEmpty) return;
            float arrowSize = 4f;//绘制的箭头的大小。
            if (_arrowMouseHover) {
                Renderer.FillRectangle(g, clipRect, this.BackColorButton);
            }

            if (_arrowMouseDown && clipRect.Contains(_downPoint)) {
                g.FillRectangle(Renderer.GetBrush(Color.FromArgb(60, Color.DimGray)), clipRect);
                Rectangle tempRect = clipRect;
                tempRect.Y += 1;
                Renderer.DrawArrowDown(g, tempRect, this.ForeColorButton, arrowSize);
                return;
            }

            if (DroppedDown) {
                Renderer.DrawArrowUp(g, clipRect, this.ForeColorButton, arrowSize);
            } else {
                Renderer.DrawArrowDown(g, clipRect, this.ForeColorButton, arrowSize);
            }

        }

        /// <summary>
        /// 绘制边框。
        /// </summary>
        /// <param name="g">System.Drawing.Graphics对象。</param>
        private void DrawBoder(Graphics g) {
            // Nothing is drawn at zero width, or with square corners and no sides selected; with a
            // radius, BorderLayout is ignored and the whole path is stroked.
            if (_BorderSize == 0 || (BorderRadius == 0 && BorderLayout == BorderLayout.None))
                return;
            // Colour precedence: disabled wins, then Selected, then Hover, otherwise the normal
            // colour.
            Color _borderColor = BorderColorNormal;
            if (Enabled) { //是否启用
                if (_ShowState == ShowStates.Selected)
                    _borderColor = this.BorderColorSelected;
                else if ((_ShowState == ShowStates.Hover))
                    _borderColor = this.BorderColorHover;
            } else {
                _borderColor = this.BorderColorDisabled;
            }
            if (BorderRadius > 0) {
                Renderer.DrawBorder(g, this._path, _borderColor, _BorderSize);

            } else {
                // Each side is a filled strip _BorderSize wide along the client edge, chosen by
                // bit tests on BorderLayout; for example, a focused control with Left and Bottom
                // set gets two 2-pixel strips.
                Rectangle rect = ClientRectangle;
                if (((int)this.BorderLayout & (int)BorderLayout.Left) != 0) {
                    var rl = new Rectangle(rect.Left, rect.Top, _BorderSize, rect.Height);
                    Renderer.FillRectangle(g, rl, _borderColor);
                }
                if (((int)this.BorderLayout & (int)BorderLayout.Right) != 0) {
                    var rr = new Rectangle(rect.Right - _BorderSize, rect.Top, _BorderSize, rect.Height);
                    Renderer.FillRectangle(g, rr, _borderColor);
                }
                if (((int)this.BorderLayout & (int)BorderLayout.Top) != 0) {
                    var rt = new Rectangle(rect.Left, rect.Top, rect.Width, _BorderSize);
                    Renderer.FillRectangle(g, rt, _borderColor);
                }
                if (((int)this.BorderLayout & (int)BorderLayout.Bottom) != 0) {
                    var rb = new Rectangle(rect.Left, rect.Bottom - _BorderSize, rect.Width, _BorderSize);
                    Renderer.FillRectangle(g, rb, _borderColor);
                }
            }
        }

        #endregion

        #region 鼠标交互设置方法 设置控件状态方法

        /// <summary>
        /// Consumed by OnMouseDown: when it is set, the next press only clears it and does nothing
        /// else.
        /// </summary>
        private bool _comboBoxMouseDownFlag;//下拉框弹出后按下鼠标的标记
        /// <summary>
        /// 获取或设置下拉框弹出后按下鼠标的标记。
        /// </summary>
        internal bool _flag_ComboBox_MouseDown {
            get { return this._comboBoxMouseDownFlag; }
            set { this._comboBoxMouseDownFlag = value; }
        }

        private ShowStates _showState = ShowStates.Normal;//当前控件的状态
        /// <summary>
        /// 获取或设置当前控件的状态。
        /// </summary>
        [Browsable(false)]
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates _ShowState {
            // The reported state is derived. Focus anywhere in the control, editor or popup means
            // Selected; otherwise an editor Hover or Selected state wins; only then is the stored
            // field used. So writing Normal can still read back as Selected.
            get {
                if (this.Focused)
                    return ShowStates.Selected;
                else if (this.Editer.ShowState == ShowStates.Selected || this.Editer.ShowState == ShowStates.Hover)
                    return this.Editer.ShowState;
                return _showState;
            }
            set {
                // The setter compares against the stored field, not the derived getter, and
                // repaints without re-layout when the field changes.
                if (_showState != value) {
                    _showState = value;
                    ReDraw("ComboBoxBase.ShowState", false);
                }
            }
        }

        private Cursor _cursorOfArrowMouseHover = Cursors.Hand;//鼠标经过下拉按钮时的光标
        /// <summary>
        /// 当鼠标悬停(热跟踪)时，使用的光标。
        /// </summary>
        [Category("Norneto")]
        [Description("当鼠标悬停(热跟踪)时，使用的光标。")]
        [DefaultValue(typeof(Cursor), "Hand")]
        public Cursor CursorHover {
            // OnMouseMove applies this while the pointer is over the arrow; setting
            // Cursors.Default turns cursor switching off.
            get { return this._cursorOfArrowMouseHover; }
            set {
                if (this._cursorOfArrowMouseHover != value) {
                    this._cursorOfArrowMouseHover = value;
                }
            }
        }

        #endregion

        #region 鼠标事件处理方法 Mouse Event Handling Method

        /// <summary>
        /// 鼠标在控件上被按下时引发此事件。
        /// </summary>
        /// <param name="e">System.Windows.Forms.MouseEventArgs</param>
        protected override void OnMouseDown(MouseEventArgs e) {
            // Once the layout exists, any press takes focus, and OnGotFocus passes that focus on
            // to the editor.
            base.OnMouseDown(e);
            if (_IsInitializeing || this.LoadCompleteCount == 0) return;
            if (!this.Focused) this.Focus();
            if (_flag_ComboBox_MouseDown) {//防止在下拉框弹出后按下鼠标时再次处理
                _flag_ComboBox_MouseDown = false;
                return;
            }
            Point location = new Point(e.X, e.Y);
            // A left press records its point for DrawButton and OnMouseUp. Focus was just
            // requested, so the state usually already reads Selected and only a repaint is needed.
            if (e.Button == System.Windows.Forms.MouseButtons.Left) {
                this._arrowMouseDown = true;//点击了下拉按钮
                _downPoint = location;
                if (this._ShowState == ShowStates.Selected) {
                    ReDraw("ComboBoxBase.OnMouseDown", false);
                } else {
                    this._ShowState = ShowStates.Selected;
                }
            }
        }

        /// <summary>
        /// 鼠标仅通过它在控件中移动时发生。注意，覆盖此方法，激活其他控件的鼠标滑过事件。
        /// </summary>
        /// <param name="e">System.Windows.Forms.MouseEventArgs</param>
        protected override void OnMouseMove(MouseEventArgs e) {
            base.OnMouseMove(e);
            if (_IsInitializeing || this.LoadCompleteCount == 0) return;
            _curPoint = new Point(e.X, e.Y);

            // Hover tracking runs only with no button held, so a drag changes neither the hover
            // state nor the cursor.
            if (e.Button == System.Windows.Forms.MouseButtons.None) {
                if (this._ShowState != ShowStates.Selected) {
                    // Hover versus Normal comes from a hit test against the clip path, so points
                    // in the cut-off rounded corners count as outside.
                    this._ShowState = this._path.IsVisible(_curPoint) ? ShowStates.Hover : ShowStates.Normal;
                }
                Rectangle rect = this.ArrowRect;
                if (!rect.IsEmpty) {
                    // Only the button rectangle is invalidated when arrow hover changes, and
                    // OnPaint then sees a partial clip.
                    if (this.ArrowRect.Contains(_curPoint)) {
                        if (!_arrowMouseHover) {
                            _arrowMouseHover = true;
                            _ReDraw("ButtonMouseHover", this.ArrowRect, false);
                        }
                    } else {
                        if (_arrowMouseHover) {
                            _arrowMouseHover = false;
                            _ReDraw("ButtonMouseHover", this.ArrowRect, false);
                        }
                    }
                    // The original cursor is remembered once and restored when the pointer leaves
                    // the arrow; no switch happens during a press.
                    if (this.CursorHover != Cursors.Default && !this._arrowMouseDown) {
                        if (this._currentCursor == null)
                            this._currentCursor = this.Cursor;

                        this.Cursor = _arrowMouseHover ? this.CursorHover : this._currentCursor;
                    }
                }

            }
        }

        /// <summary>
        /// 鼠标在控件上时，按下的鼠标键被释放时发生。注意，覆盖此方法，激活其他控件的鼠标弹起事件。
        /// </summary>
        /// <param name="e">System.Windows.Forms.MouseEventArgs</param>
        protected override void OnMouseUp(MouseEventArgs e) {
            base.OnMouseUp(e);
            if (_IsInitializeing || this.LoadCompleteCount == 0) return;
            Point location = new Point(e.X, e.Y);
            if (e.Button == System.Windows.Forms.MouseButtons.Left && _arrowMouseDown) {//箭头按下，从而触发展开下拉框
                this._arrowMouseDown = false;
                Rectangle rect = this.ArrowRect;
                // The popup opens only when both press and release fall inside the button.
                // Example: with the arrow at (128, 12, 18, 18), a press at (135, 20) released at
                // (60, 20) does not open it.
                if (!rect.IsEmpty && this.ArrowRect.Contains(_downPoint) && this.ArrowRect.Contains(location)) {
                    ShowDropDown();
                }
            }
        }

        /// <summary>
        /// 鼠标指针离开控件时发生。注意，覆盖此方法，激活其他控件的鼠标离开事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseLeave(EventArgs e) {
            base.OnMouseLeave(e);
            if (_IsInitializeing || this.LoadCompleteCount == 0) return;

            //自身没被选中并且不是未选择状态
            if (this._ShowState != ShowStates.Selected && this._ShowState != ShowStates.Normal) {
                // Leaving the control resets a Hover state to Normal and drops arrow hover, but a
                // Selected (focused) state is kept.
                _arrowMouseHover = false;
                this._ShowState = ShowStates.Normal;
            }

            //鼠标是否正悬停在箭头上
            if (_arrowMouseHover) {
                // Arrow hover is also cleared when the state stayed Selected, with a full repaint
                // so the button loses its highlight.
                _arrowMouseHover = false;
                ReDraw("ButtonMouseHover", false);
            }
        }

        #endregion

        #region 重写其他非用户事件方法

        /// <summary>
        /// 是否得到焦点。
        /// 由于ComboBoxBase类中使用了Editer，所以在本体(ComboBoxBase)上为false，而在其Editer属性上为true。
        /// 为了防止客户端使用本属性不是获取本体上的Focused的值，避免歧义，此处要重写基类的Focused属性。
        /// </summary>
        public override bool Focused {
            get {
                // Focus counts if the control, its editor, or anything in the popup holds it, so
                // _ShowState stays Selected while the user works in the drop-down.
                return base.Focused || this.Editer.Focused || (this._toolStripDropDown != null && this._toolStripDropDown.ContainsFocus);
            }
        }

        /// <summary>
        /// 获取焦点时发生。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnGotFocus(EventArgs e) {
            base.OnGotFocus(e);
            // The control itself is only a frame; focus is handed to the editor, which takes the
            // keyboard input.
            this.Editer.Focus();
        }

        /// <summary>
        /// 失去焦点时发生。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnLostFocus(EventArgs e) {
            base.OnLostFocus(e);
            bool focuseFlag = base.Focused;
            bool editerFocuseFlag = this.Editer.Focused;
            bool ssFocused = Focused;
        }

        /// <summary>
        /// 重置
        /// </summary>
        public override void ResetText() {
            base.ResetText();
            // The editor is reset as well, because Text reads from the editor.
            this.Editer.ResetText();
        }
        /// <summary>
        /// 当控件大小改变时发生。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnResize(EventArgs e) {
            base.OnResize(e);
            // A full re-layout, so the arrow, the editor bounds and the path match the new size.
            ReDraw("ComboBoxBase.OnResize", true);
        }

        /// <summary>
        ///  返回一个包含控件有关信息的字符串。
        /// </summary>
        /// <returns>文本的字符串。</returns>
        public override string ToString() {

            return "ComboBoxBase: " + Text + " Key: ";
        }

        #endregion

        #region 设置下拉方法

        /// <summary>
        /// 设置下拉框控件。
        /// </summary>
        /// <param name="dropDownControl">下拉框的内容控件。</param>
        public void SetDropDownControl(Control dropDownControl) {
            // Each call attaches handlers, places the control in the container if it is not there,
            // and wraps it in a new ToolStripDropDown whose back colour copies the control's. The
            // DropDownControl setter detaches the previous control before calling this.
            if (dropDownControl == null)
                return;
            this._dropDownControl = dropDownControl;
            this._dropDownControl.TabStop = false;
            this._dropDownControl.SizeChanged += new EventHandler(_dropDownControl_SizeChanged);
            this._dropDownControl.LostFocus += new EventHandler(_dropDownControl_LostFocus);
            if (!_dropDownContainer.Controls.Contains(this._dropDownControl))
                _dropDownContainer.Controls.Add(this._dropDownControl);

            this._listBox = this._dropDownControl as ListBox;
            if (this._listBox != null)
                ((ListBox)this._listBox).SelectedValueChanged += new EventHandler<ListBoxItemEventArgs>(_listBox_SelectedValueChanged);

            this._toolStripDropDown = new ToolStripDropDown(this, this._dropDownControl);
            this._toolStripDropDown.BackColor = dropDownControl.BackColor;
        }

        /// <summary>
        /// 显示下拉框。
        /// </summary>
        public void ShowDropDown() {
            // Both a popup and its content are needed; before SetDropDownControl has run, nothing
            // is shown.
            if (_toolStripDropDown == null) return;
            if (_dropDownControl == null) return;

            _toolStripDropDown.CanResize = this.DropDownCanResize;

            // For a ListBox inside a ComboBox, the list height is sized to its content. With fewer
            // items than MaxDropDownItems the item heights are summed, with 0 meaning
            // ListBox.ItemHeight; otherwise it is ItemHeight times MaxDropDownItems. Example:
            // heights 0, 0 and 30 with ItemHeight 20 and a maximum of 8 give 70. The height starts
            // at 0 and is computed only when the instance is a ComboBox.
            if (_listBox != null) {
                ComboBox temp = this as ComboBox;
                int height = 0;
                if (temp != null) {
                    if (this._listBox.Items.Count < temp.MaxDropDownItems) {
                        foreach (ListBoxItem item in this._listBox.Items)
                            height += item.Height == 0 ? this._listBox.ItemHeight : item.Height;
                    } else {
                        height = temp.ItemHeight * temp.MaxDropDownItems;
                    }
                }
                this._listBox.Height = height;//经过上面的处理后高度是正确的了
            }
            // Popup width is DropDownWidth if positive, else the drop-down control's width + 2,
            // which equals the client width after ResetRectangles. The popup is shown at (0,
            // Height + 1), just under the control.
            int tsWidth = DropDownWidth > 0 ? DropDownWidth : _dropDownControl.Width + 2;
            _toolStripDropDown.Show(new Point(0, this.Height + 1), this.Height + 1, tsWidth);

            // DropDownControlOpened is raised after Show has been called.
            OnDropDownControlOpened(new EventArgs());
        }

        /// <summary>
        /// 关闭下拉框。
        /// </summary>
        public void HideDropDown() {
            if (_toolStripDropDown == null) return;
            _toolStripDropDown.Hide();
        }

        #endregion

        #region 数据源类型相关方法

        /// <summary>
        /// 从存在数据源中选择显示数据。
        /// </summary>
        /// <param name="value">要寻找的数据。</param>
        /// <param name="newItemValue">寻找到的数据的值若取值项存在设置则该值为取值项的值，否则为<paramref name="value"/></param>
        /// <param name="newItemText">寻找到的中间类型。</param>
        /// <param name="itemIndex">寻找到的项索引。</param>
        private void FindItemFromDataSource(object value, ref object newItemValue, ref string newItemText, ref int itemIndex) {
            // The outputs are reset first, so every early return leaves null, empty text and index
            // -1.
            newItemValue = null;
            newItemText = string.Empty;
            itemIndex = -1;

            if (PublicFuntion.IsNullValue(value))//若值为空则选中空的项
                return;
            string strValue = value.ToString();

            // The lookup needs a DataTable from the data source and both member names; if either
            // is missing it shows an error box and returns the reset outputs.
            if (this.DataSource != null) {
                DataTable dt = PublicFuntion.GetDataTableFromDataSource(this.DataSource, "");
                if (dt == null) {
                    MessageBox.Show("数据源类型不正确！", "异常", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }
                if (string.IsNullOrEmpty(DisplayMember) || string.IsNullOrEmpty(ValueMember)) {
                    MessageBox.Show("此控件使用数据绑定时显示项和取值项的属性都要有值。", "异常", MessageBoxButtons.OK, MessageBoxIcon.Error);
                    return;
                }


                DataRow dr;

                // The first pass matches the ValueMember column, by ValueEquals or by equal string
                // forms, so both the integer 2 and the string "2" find a row whose value is 2.
                for (int i = 0; i < dt.Rows.Count; i++) {
                    dr = dt.Rows[i];
                    if (PublicFuntion.ValueEquals(dr[ValueMember], value) ||
                        (!PublicFuntion.IsNullValue(dr[ValueMember]) && dr[ValueMember].ToString() == strValue)) {
                        newItemValue = dr[ValueMember];
                        newItemText = dr[DisplayMember].ToString();
                        itemIndex = i;
                        return;
                    }
                }

                // The second pass matches the DisplayMember column the same way, so typed display
                // text finds its row. Example: rows (1, "A") and (2, "B") with input "B" miss in
                // the first pass and hit row 1, giving value 2, text "B" and index 1.
                for (int i = 0; i < dt.Rows.Count; i++) {
                    dr = dt.Rows[i];
                    if (PublicFuntion.ValueEquals(dr[DisplayMember], value)
                        || (!PublicFuntion.IsNullValue(dr[DisplayMember]) && dr[DisplayMember].ToString() == strValue)) {
                        newItemValue = dr[ValueMember];
                        newItemText = dr[DisplayMember].ToString();
                        itemIndex = i;
                        return;
                    }
                }
            }
            // With no match, or no data source at all, the input and its string form become the
            // value and text, with index -1, so free text is kept as the value.
            newItemValue = value;
            newItemText = strValue;
        }

        #endregion

        #region Item类型ListBox 相关方法

        /// <summary>
        /// 从存在存Item的下拉项_listBox中选择显示数据。
        /// </summary>
        /// <param name="value">要寻找的数据。</param>
        /// <param name="newItemValue">寻找到的数据的值若取值项存在设置则该值为取值项的值，否则为<paramref name="value"/></param>
        /// <param name="newItemText">寻找到的中间类型。</param>
        /// <param name="itemIndex">寻找到的项索引。</param>
        private void FindItemFromListBox(object value, ref object newItemValue, ref string newItemText, ref int itemIndex) {
            newItemValue = null;
            newItemText = string.Empty;
            itemIndex = -1;

            if (PublicFuntion.IsNullValue(value))//若值为空则选中空的项
                return;
            string strValue = value.ToString();
            if (_listBox != null) {

                // The same two-pass scheme over the ListBox items: first by item Value, as an
                // object or as a string, then by item Text against the input's string form.
                for (int i = 0; i < _listBox.Items.Count; i++) {
                    ListBoxItem item = _listBox.Items[i];
                    if (PublicFuntion.ValueEquals(item.Value, value) || (item.Value != null && item.Value.ToString() == strValue)) {
                        newItemValue = item.Value;
                        newItemText = item.Text;
                        itemIndex = i;
                        return;
                    }
                }

                for (int i = 0; i < _listBox.Items.Count; i++) {
                    ListBoxItem item = _listBox.Items[i];
                    if (PublicFuntion.ValueEquals(item.Text, strValue)) {
                        newItemValue = item.Value;
                        newItemText = item.Text;
                        itemIndex = i;
                        return;
                    }
                }
            }
            // Unmatched input is kept as given, as in FindItemFromDataSource.
            newItemValue = value;
            newItemText = strValue;

        }

        #endregion

        #region 存储的新的值的控制方法

        /// <summary>
        /// 获取或设置这个绑定控件的真正的值，也是绑定的值，可以任意类型。<see cref="Norneto.Windows.Forms.ComboBoxBase.Values"/>
        /// </summary>
        [Category("Norneto")]
        [Description("ComboBox值：单项选择时使用该属性。")]
        [Browsable(false)]
        [DefaultValue(null)]
        public object Value {
            get {
                return this._value;
            }
            set {
                // During initialization the raw object is stored with no lookup, no text update
                // and no ValueChanged.
                if (_IsInitializeing) {
                    this._value = value;
                    return;
                }
                // Ignored in MultiSimple mode, where Values applies; otherwise a change resolves
                // the item and updates both the editor text and the list selection.
                if (this.SelectionMode == ListBoxSelectionMode.MultiSimple) return;
                if (this._value != value) {
                    SetNewValue(value, true, true);
                }
            }
        }

        /// <summary>
        /// 设置当前值。
        /// </summary>
        /// <param name="newValue">该值将被设置为<see cref="Norneto.Windows.Forms.ComboBoxBase.Value"/></param>
        public virtual void SetValue(object newValue) {
            // Public entry that updates the editor text but leaves the list selection alone.
            SetNewValue(newValue, true, false);
        }

        /// <summary>
        /// 设置当前值。
        /// </summary>
        /// <param name="value">该值将被设置为<see cref="Norneto.Windows.Forms.ComboBoxBase.Value"/></param>
        /// <param name="isUpdateEditerText">是否更新编辑器的内容</param>
        /// <param name="isUpdateListBoxSelected">是否更新下拉列表的值</param>
        internal void SetNewValue(object value, bool isUpdateEditerText, bool isUpdateListBoxSelected) {

            // Returns while another SetNewValue or SetValues call is updating the editor or the
            // list.
            if (_flag_setNewValueOrValues)
                return;
            object _value = null;
            string _valueText = null;
            int _valueIndex = -1;
            // Without a ListBox the data-source lookup is used; an attached ListBox is searched by
            // its items.
            if (this._listBox == null) {//数据绑定形式（匹配项和值）
                FindItemFromDataSource(value, ref _value, ref _valueText, ref _valueIndex);
            } else {//内置列表项形式（匹配项和值）  
                FindItemFromListBox(value, ref _value, ref _valueText, ref _valueIndex);
            }
            // The resolved value is compared with the stored one, so inputs that resolve to the
            // same item raise no event. Example: typing "B" when Value is already 2 in the table
            // above changes nothing.
            bool _newvalueEqualOldValue = object.Equals(this._value, _value);
            if (_newvalueEqualOldValue) return;//新值和旧值相同就返回
            // An empty resolved text while the current value counts as null by IsNullValue also
            // ends here, so clearing an already empty control raises no ValueChanged.
            if (string.IsNullOrEmpty(_valueText) && PublicFuntion.IsNullValue(this._value))
                return; //为了不刷新界面
            this._value = _value;

            _flag_setNewValueOrValues = true;
            if (isUpdateEditerText) {
                this.Editer.SetText(_valueText);
                // The caret is placed at the end of the new text.
                this.Editer.SelectionStart = this.Editer.Text.Length;
            }
            if (isUpdateListBoxSelected)
                if (this._listBox != null) {
                    // To sync the selection, CurrentItem is cleared, then each item is marked
                    // selected when its Value is the stored value, and the last such item becomes
                    // CurrentItem; a null value deselects every item.
                    this._listBox.CurrentItem = null;
                    foreach (ListBoxItem item in this._listBox.Items) {
                        item.Selected = (_value == null ? false : _value == item.Value);
                        if (item.Selected)
                            this._listBox.CurrentItem = item;
                    }
                }
            _flag_setNewValueOrValues = false;
            // ValueChanged is raised only after the guard is cleared, so handlers may set values
            // again.
            OnValueChanged(new EventArgs());
        }

        /// <summary>
        /// Replaced as a whole by SetValues rather than edited in place; during initialization the
        /// Values setter stores the given list itself.
        /// </summary>
        private List<object> _values = new List<object>();//多选下拉时返回的值集合，Value（单），Values（多）

        /// <summary>
        /// 获取或设置这个绑定控件的真正的值，也是绑定的值，可以任意类型。<see cref="Norneto.Windows.Forms.ComboBoxBase.Value"/>
        /// </summary>
        [Category("Norneto")]
        [Description("ComboBox值：多项选择时使用该属性。")]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public List<object> Values {
            get {
                return this._values;
            }
            set {
                // Works like Value: during initialization the list is stored as is, One mode
                // ignores it, and otherwise a difference by EqualList triggers SetValues with text
                // and selection updates.
                if (_IsInitializeing) {
                    this._values = value;
                    return;
                }
                if (this.SelectionMode == ListBoxSelectionMode.One) return;
                if (!PublicFuntion.EqualList(_values, value)) {
                    SetValues(value, true, true);
                }
            }
        }

        /// <summary>
        /// Joins the resolved texts in SetValues and splits the editor text in _edit_LostFocus.
        /// </summary>
        private char _separator = ';';
        /// <summary>
        /// 获取或设置多选时文本的分割符。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置多选时文本的分割符。")]
        [DefaultValue(';')]
        public char Separator {
            get {
                return this._separator;
            }
            set {
                if (this._separator != value) {
                    this._separator = value;
                }
            }
        }

        /// <summary>
        /// 设置当前值。
        /// </summary>
        /// <param name="newValues">该值将被设置为<see cref="Norneto.Windows.Forms.ComboBoxBase.Values"/></param>
        public virtual void SetValues(List<object> newValues) {
            // Public entry that updates the editor text but not the list selection.
            SetValues(newValues, true, false);
        }

        /// <summary>
        /// 设置当前值。
        /// </summary>
        /// <param name="newValues">该值将被设置为<see cref="Norneto.Windows.Forms.ComboBoxBase.Values"/></param>
        /// <param name="isUpdateEditerText">是否更新编辑器的内容</param>
        /// <param name="isUpdateListBoxSelected">是否更新下拉列表的值</param>
        internal virtual void SetValues(List<object> newValues, bool isUpdateEditerText, bool isUpdateListBoxSelected) {
            if (_flag_setNewValueOrValues)
                return;
            // A null list is ignored, while an empty list clears the values and the text.
            if (newValues == null) return;
            List<object> newItemValue = new List<object>();
            List<string> newItemText = new List<string>();
            List<int> newItemIndex = new List<int>();
            object _itemValue = null;
            string _itemText = null;
            int _itemIndex = -1;
            // Each entry is resolved on its own. Unmatched entries keep their raw value and text,
            // and duplicates stay, so the result keeps the input's order and length.
            foreach (object v in newValues) {
                if (this._listBox == null) {//数据绑定形式（匹配项和值）
                    FindItemFromDataSource(v, ref _itemValue, ref _itemText, ref _itemIndex);
                } else {//内置列表项形式（匹配项和值）  
                    FindItemFromListBox(v, ref _itemValue, ref _itemText, ref _itemIndex);
                }
                newItemValue.Add(_itemValue);
                newItemText.Add(_itemText);
                newItemIndex.Add(_itemIndex);
            }
            // The resolved list is compared with the current one before anything changes.
            bool _newvalueEqualOldValues = PublicFuntion.EqualList(this._values, newItemValue);
            if (_newvalueEqualOldValues) return;
            this._values = newItemValue;
            _flag_setNewValueOrValues = true;
            if (isUpdateEditerText) {
                string strTemp = string.Empty;
                // Texts are joined with Separator between entries and none at the end; example:
                // [1, "x"] with an item (1, "A") gives "A;x".
                for (int i = 0; i < newItemValue.Count; i++) {
                    if (i == newItemValue.Count - 1) {
                        strTemp += newItemText[i];
                    } else {
                        strTemp += (newItemText[i] + Separator);
                    }
                }
                this.Editer.SetText(strTemp);
            }
            if (isUpdateListBoxSelected)
                if (this._listBox != null) {
                    // Each item is selected exactly when the resolved list contains its Value,
                    // using List.Contains and so Equals.
                    foreach (ListBoxItem item in this._listBox.Items) {
                        item.Selected = newItemValue.Contains(item.Value);
                    }
                }
            _flag_setNewValueOrValues = false;

            // Raised after the guard is cleared, as in SetNewValue.
            OnValueChanged(new EventArgs());
        }

        #endregion


        #region TextBoxBase类委托方法实现 Method Of Delegate Implement ITextBoxBase 接口

        /// <summary>
        /// 控件共用的重绘方法(仅供Gy.Windows.Forms.TextBoxOfComboBox类内部使用)
        /// </summary>
        void ITextBoxBaseOwner.Invalidate() {
            // Lets the owned editor request a repaint of the whole combo control rather than only
            // itself.
            this.Invalidate();
        }

        #endregion

        #region 事件方法 Event Method

        #region 事件声明和数据初始化 Event Statement And Data Initialization

        /// <summary>
        /// 当前值改变后触发事件。
        /// </summary>
        [Category("Norneto")]
        [Description("在当前值改变后发生。")]
        public event EventHandler<EventArgs> ValueChanged;

        /// <summary>
        /// Invoked synchronously on the subscribers; it is called from SetNewValue and SetValues
        /// only after the stored value has actually changed.
        /// </summary>
        internal void OnValueChanged(EventArgs e) {
            if (ValueChanged != null) ValueChanged(this, e);
        }

        /// <summary>
        /// 内置下拉框Ctrl展示事件。
        /// </summary>
        [Category("Norneto")]
        [Description("内置下拉控件打开时发生。")]
        public event EventHandler<EventArgs> DropDownControlOpened;

        private void OnDropDownControlOpened(EventArgs e) {
            if (DropDownControlOpened != null) DropDownControlOpened(this, e);
        }

        #endregion

        #region 共用事件 Common Event

        private void _edit_SizeChanged(object sender, EventArgs e) {
            // The control grows to hold the editor plus 4 pixels but is never shrunk here;
            // example: a 21-pixel editor in a 20-pixel control makes the control 25. A re-layout
            // follows.
            if (this.Editer.Height + 4 > this.Height) this.Height = this.Editer.Height + 4;
            ReDraw("ComboBoxBase.OnResize", true);
        }
        private void _edit_LostFocus(object sender, EventArgs e) {
            // On leaving the editor the typed text is resolved: in One mode as a single value,
            // matched by value and then by display text; otherwise it is split on Separator.
            if (this.SelectionMode == ListBoxSelectionMode.One)
                SetNewValue(this.Text, true, true);
            else {
                List<object> temp = new List<object>();
                if (!string.IsNullOrEmpty(this.Text)) {
                    // The split pieces are not trimmed, so "A; B" gives "A" and " B". Empty text
                    // gives an empty list, which clears Values.
                    string[] strArr = this.Text.Split(this.Separator);
                    foreach (string s in strArr)
                        temp.Add(s);
                }
                SetValues(temp, true, true);
            }

        }

        private void _dropDownControl_SizeChanged(object sender, EventArgs e) {
            // The container follows the drop-down control's size.
            this._dropDownContainer.Width = DropDownControl.Width;
            this._dropDownContainer.Height = DropDownControl.Height;
        }

        private void _dropDownControl_LostFocus(object sender, EventArgs e) {
            // Focus leaving the drop-down control resets the stored state; the getter still
            // reports Selected while any part of the control holds focus.
            _ShowState = ShowStates.Normal;
        }

        #region 数据绑定类型下拉框Ctrl选择改变

        private void _listBox_SelectedValueChanged(object sender, ListBoxItemEventArgs e) {

            // Single selection: the picked item's Value is set and the editor text updated, the
            // list is left as is since it already shows the choice, and the popup closes. No
            // selected item means nothing happens.
            if (this._listBox.SelectionMode == ListBoxSelectionMode.One) {//单选
                ListBoxItem item = this._listBox.SelectedItem;
                if (item != null) {
                    SetNewValue(item.Value, true, false);
                    this.HideDropDown();
                }
            } else {//多选
                List<object> temp = new List<object>();
                // Multiple selection: only selected items of SubItem style contribute values, and
                // the result goes through SetValues without touching the list selection.
                foreach (ListBoxItem item in this._listBox.SelectedItems) {
                    if (item.Style == ListBoxItemStyle.SubItem)
                        temp.Add(item.Value);
                }
                SetValues(temp, true, false);
            }
        }

        #endregion

        #endregion

        #endregion

        #endregion
    }
}

/*
 * Implements an owner-drawn list box that stacks ordinary items and group title items vertically,
 * paints them with four skin objects, and supports single selection (One) or checkbox selection
 * (MultiSimple) with a custom vertical scroll bar engine. CalculateNcc shrinks the client area by
 * the border to get viewPort and gives each item a rectangle by stacking heights from zero.
 * Painting, the binary-search hit test in IndexFromPoint and the scrolling helpers all read those
 * rectangles. Mouse and keyboard handlers track pressed, hovered and current items and send every
 * selection change through the SetSelected overloads, which keep group titles in step with their
 * items and raise SelectedValueChanged with the items that changed. Until the first paint has set
 * the count field, layout is not computed and most handlers return early; IsInitializing and
 * IsBeginUpdate suppress repaints during ISupportInitialize, BeginUpdate and DataSource loading,
 * and IsInitializing also suppresses the selection event.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Drawing.Design;
using System.Globalization;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.ComponentModel.Design;
using System.Security.Permissions;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 列表框。
    /// </summary>
    [
        DefaultProperty
        (
            "Items"
        ),
        DefaultEvent
        (
            "SelectedValueChanged"
        )
    ]
    public class ListBox : Control, ISupportInitialize, IPaintControl
    {
        #region 字段

        private ListBoxSelectionMode selectionMode;
        private bool checkBoxRightToLeft;
        private int itemHeight;
        private int checkBoxOffsetX;
        private int textOffsetX;
        private ListBoxItemCollection items;
        /// <summary>
        /// The item most recently selected through SetSelected; it is cleared by every deselection
        /// and by ClearSelected, even when other items remain selected in MultiSimple mode.
        /// </summary>
        private ListBoxItem selectedItem;
        /// <summary>
        /// The focus row, painted with SkinNormal.BackColorCurrentItem; title items are never
        /// accepted through the CurrentItem setter.
        /// </summary>
        private ListBoxItem currentItem;
        private BorderLayout borderLayout;
        private bool showItemSplitLine;
        private int titleHeight;
        private Font titleFont;
        private ListBoxItemSkinNormal skinNormal;
        private ListBoxItemSkinHover skinHover;
        private ListBoxItemSkinPressed skinPressed;
        private ListBoxItemSkinSelected skinSelected;
        private object dataSource;
        private string displayMember;
        private string valueMember;
        private string formatString;
        /// <summary>
        /// Set during ISupportInitialize and during SetItems; while true, Invalidate, CalculateNcc,
        /// the input handlers and the SelectedValueChanged raise all do nothing.
        /// </summary>
        internal bool IsInitializing;
        /// <summary>
        /// Paint-phase counter: 0 before the first paint, 1 after the first PaintControl has run
        /// CalculateNcc, and 2 after the first self-paint finishes; most methods return early while
        /// it is 0, so no hit test runs before item rectangles exist.
        /// </summary>
        private int count;
        /// <summary>
        /// Client rectangle minus one pixel for each bordered side; item widths, hit testing, wheel
        /// scrolling and visibility checks are all measured against it.
        /// </summary>
        private System.Drawing.Rectangle viewPort;
        /// <summary>
        /// Width in pixels of the coloured strip drawn at the left of a selected item in
        /// single-selection mode.
        /// </summary>
        private int flagWidth;
        /// <summary>
        /// Filled by GetViewPortIndex on every paint; the pair bounds the loop that draws items,
        /// and -1 means no visible item.
        /// </summary>
        private int firstVisibleIndex;
        private int lastVisibleIndex;
        /// <summary>
        /// Gradient shaping shared by the item split lines and the title underline; its positions
        /// and factors are set in the constructor.
        /// </summary>
        private Blend blendEx;
        /// <summary>
        /// Re-entrancy guard: while an Invalidate overload is running, nested Invalidate calls (for
        /// example from CalculateNcc or the scroll bar) return immediately.
        /// </summary>
        private bool isInvalidating;
        /// <summary>
        /// Single flag, not a counter, set by BeginUpdate, EndInit and SetItems; while true both
        /// internal Invalidate overloads skip all work.
        /// </summary>
        internal bool IsBeginUpdate;
        /// <summary>
        /// Set on left mouse down and on Space key down in MultiSimple mode; while true every item
        /// draws its text in the pressed variant and AdjustCursor prefers CursorPressed.
        /// </summary>
        private bool spacePressed;
        /// <summary>
        /// Client point of the last left-button press, reset to Point.Empty on release; used to
        /// test whether a press on a title item landed in its checkbox.
        /// </summary>
        internal Point MouseLDownLocation;
        /// <summary>
        /// Last pointer position seen by OnMouseMove, reset on mouse leave; key-up and mouse-up use
        /// it to choose between Hover and Normal show states.
        /// </summary>
        internal Point oldMouseLocation;
        /// <summary>
        /// Item under the pointer at left mouse down; a click only counts when the same item is
        /// under the pointer at mouse up.
        /// </summary>
        private ListBoxItem downListBoxItem;
        /// <summary>
        /// Item currently marked as hovered, so that it can be reset to Normal when the pointer
        /// moves to another item or leaves the control.
        /// </summary>
        private ListBoxItem moveMoseListBoxItem;
        /// <summary>
        /// Cursor captured the first time AdjustCursor runs with a non-default hover or pressed
        /// cursor, and restored when neither applies.
        /// </summary>
        private Cursor originalCursor;
        private Cursor hoverCursor;
        private Cursor pressedCursor;

        /// <summary>
        /// 选择项改变事件。
        /// </summary>
        private EventHandler<ListBoxItemEventArgs> selectedValueChanged;

        /// <summary>
        /// Scroll bar engine created in the constructor; it is given the total item height and
        /// viewPort by CalculateNcc, draws itself last-but-two in PaintControl, and gets first
        /// chance at mouse presses and moves.
        /// </summary>
        private VScrollBarEngine vScrollBar;

        #endregion // 字段

        #region 属性

        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [
            Description("获取或设置控件的背景色。"),
            Category("Norneto"),
            Browsable(false),
            DefaultValue(typeof(Color), "White")
        ]
        public override Color BackColor
        {
            get
            {
                return base.BackColor;
            }
            set
            {
                // The colour is copied into SkinNormal.BackColor so item painting, which reads
                // skin colours, follows the control colour; the constructor writes base.BackColor
                // directly, so this copy does not happen at construction.
                if (base.BackColor != value)
                {
                    base.BackColor = value;
                    this.SkinNormal.BackColor = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [
            Browsable(false),
            DefaultValue(typeof(Color), "Black"),
            Category("Norneto"),
            Description("获取或设置控件的前景色。")
        ]
        public override Color ForeColor
        {
            get
            {
                return base.ForeColor;
            }
            set
            {
                // Mirrors the control foreground into SkinNormal.ForeColorItem, the colour used
                // for unselected, unhovered item text.
                if (base.ForeColor != value)
                {
                    base.ForeColor = value;
                    this.SkinNormal.ForeColorItem = value;
                }
            }
        }

        /// <summary>
        /// 控件的缺省大小。
        /// </summary>
        protected override System.Drawing.Size DefaultSize
        {
            get
            {
                // Default 200 by 400 pixels, enough for ten rows at the default item height of 40.
                return new System.Drawing.Size(200, 400);
            }
        }

        /// <summary>
        /// 获取或设置列表框的选定行为。
        /// </summary>
        [
            Description("获取或设置列表框的选定行为。"),
            DefaultValue(ListBoxSelectionMode.One),
            Category("Norneto")
        ]
        public ListBoxSelectionMode SelectionMode
        {
            get
            {
                return this.selectionMode;
            }
            set
            {
                if (this.selectionMode != value)
                {
                    this.selectionMode = value;
                    // Switching modes moves the flag strip, checkbox and text inside each item but
                    // not the item rectangles, so layout is not recomputed.
                    this.Invalidate("SelectionMode", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置复选框是否在右边显示(多选时有效)。
        /// </summary>
        [
            Description("获取或设置复选框是否在右边显示(多选时有效)。"),
            DefaultValue(false),
            Category("Norneto")
        ]
        public bool CheckBoxRightToLeft
        {
            get
            {
                return this.checkBoxRightToLeft;
            }
            set
            {
                if (this.checkBoxRightToLeft != value)
                {
                    this.checkBoxRightToLeft = value;
                    // Only the checkbox and text positions inside items change, so item rectangles
                    // are kept.
                    this.Invalidate("CheckBoxRightToLeft", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置Item的高度。
        /// </summary>
        [
            Description("获取或设置Item的高度。"),
            DefaultValue(40),
            Category("Norneto")
        ]
        public int ItemHeight
        {
            get
            {
                return this.itemHeight;
            }
            set
            {
                if (this.itemHeight != value)
                {
                    this.itemHeight = value;
                    // Item rectangles depend on this value for every item whose own Height is 0,
                    // so the layout is recomputed before the repaint.
                    this.Invalidate("ItemHeight", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置复选框的X偏移量(多选时有效)。
        /// </summary>
        [
            Description("获取或设置复选框的X偏移量(多选时有效)。"),
            DefaultValue(4),
            Category("Norneto")
        ]
        public int CheckBoxOffsetX
        {
            get
            {
                return this.checkBoxOffsetX;
            }
            set
            {
                if (this.checkBoxOffsetX != value)
                {
                    this.checkBoxOffsetX = value;
                    // Affects checkbox placement inside items and on title rows; item rectangles
                    // are unchanged.
                    this.Invalidate("CheckBoxOffsetX", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置文本的X偏移量。
        /// </summary>
        [
            Description("获取或设置文本的X偏移量。"),
            DefaultValue(10),
            Category("Norneto")
        ]
        public int TextOffsetX
        {
            get
            {
                return this.textOffsetX;
            }
            set
            {
                if (this.textOffsetX != value)
                {
                    this.textOffsetX = value;
                    this.Invalidate("TextOffsetX", false);
                }
            }
        }

        /// <summary>
        /// 获取控件所关联的ListBoxItem集合。
        /// </summary>
        [
            Category("Norneto"),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取控件所关联的ListBoxItem集合。")
        ]
        public ListBoxItemCollection Items
        {
            get
            {
                if (this.items == null)
                {
                    // Created lazily with this control as owner, so the first read of Items also
                    // creates the collection.
                    this.items = new ListBoxItemCollection(this);
                }

                return this.items;
            }
        }

        /// <summary>
        /// 获取或设置当前选定项。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置当前选定项。"),
            DefaultValue(null),
            Browsable(false)
        ]
        public ListBoxItem SelectedItem
        {
            get
            {
                return selectedItem;
            }
            set
            {
                // Delegates to SetSelected(item), which looks the item up by index and ignores
                // items that are not found or already selected.
                if (this.selectedItem != value)
                {
                    this.SetSelected(value);
                }
            }
        }

        /// <summary>
        /// 获取或设置当前选定项的索引。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置当前选定项的索引。"),
            DefaultValue(-1),
            Browsable(false)
        ]
        public int SelectedIndex
        {
            get
            {
                // Returns the position of the last selected item in Items; it reflects
                // selectedItem, not every selected row in MultiSimple mode.
                return this.Items.IndexOf(this.selectedItem);
            }
            set
            {
                // SetSelected(int) ignores indexes outside 0 to Count - 1, so an out-of-range
                // value leaves the selection unchanged.
                if (this.Items.IndexOf(this.selectedItem) != value)
                {
                    this.SetSelected(value);
                }
            }
        }

        /// <summary>
        /// 获取包含 ListBox 中当前选定项的集合。
        /// </summary>
        [
            Category("Norneto"),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取包含 ListBox 中当前选定项的集合。"),
            Browsable(false)
        ]
        public ListBoxItemCollection SelectedItems
        {
            get
            {
                ///创建并获取列表框中所有选中项的集合。该集合是一个新对象，不同步。
                ListBoxItemCollection items = new ListBoxItemCollection(this);

                // Results follow the order of Items, with title items included when they are
                // selected.
                foreach (ListBoxItem lbi in this.Items)
                {
                    if (lbi.Selected)
                    {
                        items.Add(lbi);
                    }
                }

                return items;
            }
        }

        /// <summary>
        /// 获取或设置当前的项，焦点所在的项。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置当前的项，焦点所在的项。"),
            DefaultValue(null),
            Browsable(false)
        ]
        public ListBoxItem CurrentItem
        {
            get
            {
                return this.currentItem;
            }
            set
            {
                if (this.currentItem != value)
                {
                    // A title item passed in is ignored without any change, so the previous
                    // current item stays.
                    if (value != null)
                    {
                        ///分组ListBoxItem不能作为当前ListBoxItem
                        if (value.Style == ListBoxItemStyle.TitleItem)
                        {
                            return;
                        }
                    }

                    // Kept so the old row can be repainted without its current-item background
                    // after the change.
                    ListBoxItem oldItem = this.currentItem;

                    if (value == null)
                    {
                        ///将当前项设置为null时，取消当前项的选中状态
                        this.SetSelected(this.currentItem, false);
                    }
                    else
                    {
                        this.currentItem = value;
                        // In single mode the focus row and the selection move together;
                        // SetSelected also scrolls the row into view.
                        if (this.SelectionMode == ListBoxSelectionMode.One)
                        {
                            this.SetSelected(this.currentItem);
                        }
                        else
                        {
                            // In multi mode moving focus does not change which items are selected;
                            // the row is only scrolled into view or repainted.
                            this.AdjustSelectedItem(this.currentItem);
                        }
                    }

                    if (oldItem != null)
                    {
                        // Only the old row's rectangle is repainted; the new row is repainted by
                        // SetSelected or AdjustSelectedItem.
                        this.Invalidate("CurrentItem", oldItem.ItemBounds, false);
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的四周边框。
        /// </summary>
        [
            Description("获取或设置控件的四周边框。"),
            DefaultValue(BorderLayout.All),
            Category("Norneto")
        ]
        public BorderLayout BorderLayout
        {
            get
            {
                return this.borderLayout;
            }
            set
            {
                if (this.borderLayout != value)
                {
                    this.borderLayout = value;
                    // Border sides change the viewPort size, so the layout is recomputed.
                    this.Invalidate("BorderLayout", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置是否显示Item分割线。
        /// </summary>
        [
            Description("获取或设置是否显示Item分割线。"),
            DefaultValue(false),
            Category("Norneto")
        ]
        public bool ShowItemSplitLine
        {
            get
            {
                return this.showItemSplitLine;
            }
            set
            {
                if (this.showItemSplitLine != value)
                {
                    this.showItemSplitLine = value;
                    // Split lines are drawn inside existing item rectangles, so no layout change
                    // is needed.
                    this.Invalidate("ShowItemSplitLine", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置Title的高度。
        /// </summary>
        [
            Description("获取或设置Title的高度。"),
            DefaultValue(40),
            Category("Norneto")
        ]
        public int TitleHeight
        {
            get
            {
                return this.titleHeight;
            }
            set
            {
                if (this.titleHeight != value)
                {
                    this.titleHeight = value;
                    // Title rows whose own Height is 0 take this height, so all rectangles below
                    // them shift and the layout is recomputed.
                    this.Invalidate("TitleHeight", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置Title栏的字体。
        /// </summary>
        [
            Description("获取或设置Title栏的字体。"),
            DefaultValue(null),
            Category("Norneto")
        ]
        public Font TitleFont
        {
            get
            {
                return this.titleFont;
            }
            set
            {
                if (this.titleFont != value)
                {
                    this.titleFont = value;
                    // Null means title rows fall back to the control Font when drawn.
                    this.Invalidate("TitleFont", false);
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的肤色配置(通常状态时)。
        /// </summary>
        [
            Category("Norneto"),
            TypeConverter
            (
                typeof(ExpandableObjectConverter)
            ),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取或设置控件的肤色配置(通常状态时)。")
        ]
        public ListBoxItemSkinNormal SkinNormal
        {
            get
            {
                // Each skin is created on first access with this control as owner, so reading a
                // skin property never returns null unless it was set to null.
                if (this.skinNormal == null)
                {
                    this.skinNormal = new ListBoxItemSkinNormal(this);
                }

                return this.skinNormal;
            }
            set
            {
                if (this.skinNormal != value)
                {
                    // Replacing a skin object does not schedule a repaint here; the new colours
                    // are used at the next paint.
                    this.skinNormal = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
        /// </summary>
        [
            Category("Norneto"),
            TypeConverter
            (
                typeof(ExpandableObjectConverter)
            ),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")
        ]
        public ListBoxItemSkinHover SkinHover
        {
            get
            {
                if (this.skinHover == null)
                {
                    this.skinHover = new ListBoxItemSkinHover(this);
                }

                return this.skinHover;
            }
            set
            {
                if (this.skinHover != value)
                {
                    this.skinHover = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的肤色配置(鼠标或键盘按下时)。
        /// </summary>
        [
            Category("Norneto"),
            TypeConverter
            (
                typeof(ExpandableObjectConverter)
            ),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")
        ]
        public ListBoxItemSkinPressed SkinPressed
        {
            get
            {
                if (this.skinPressed == null)
                {
                    this.skinPressed = new ListBoxItemSkinPressed(this);
                }

                return this.skinPressed;
            }
            set
            {
                if (this.skinPressed != value)
                {
                    this.skinPressed = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的肤色配置(选定时)。
        /// </summary>
        [
            Category("Norneto"),
            TypeConverter
            (
                typeof(ExpandableObjectConverter)
            ),
            DesignerSerializationVisibility
            (
                DesignerSerializationVisibility.Content
            ),
            Description("获取或设置控件的肤色配置(选定时)。")
        ]
        public ListBoxItemSkinSelected SkinSeleted
        {
            get
            {
                if (this.skinSelected == null)
                {
                    this.skinSelected = new ListBoxItemSkinSelected(this);
                }

                return this.skinSelected;
            }
            set
            {
                if (this.skinSelected != value)
                {
                    this.skinSelected = value;
                }
            }
        }

        /// <summary>
        /// 是否为设计状态。
        /// </summary>
        [
            Browsable(false)
        ]
        public bool IsDesignMode
        {
            get
            {
                // True when a designer host service is reachable or the license manager reports
                // design time; EndInit uses the base DesignMode property instead.
                return this.GetService(typeof(IDesignerHost)) != null || (LicenseManager.UsageMode == LicenseUsageMode.Designtime);
            }
        }

        /// <summary>
        /// 获取或设置此 ListBox 的数据源。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置此 ListBox 的数据源。"),
            DefaultValue(null),
            RefreshProperties(RefreshProperties.Repaint),
            AttributeProvider(typeof(System.ComponentModel.IListSource))
        ]
        public object DataSource
        {
            get
            {
                return dataSource;
            }
            set
            {
                if (dataSource != value)
                {
                    dataSource = value;
                    // Items are rebuilt only when DisplayMember and ValueMember are already set;
                    // otherwise SetItems returns and loading waits for EndInit or a later
                    // DataSource assignment.
                    SetItems();
                }
            }
        }

        /// <summary>
        /// 获取或设置要为此 ListBox 显示的属性。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置要为此 ListBox 显示的属性。"),
            DefaultValue("")
        ]
        public string DisplayMember
        {
            get
            {
                return displayMember;
            }
            set
            {
                if (displayMember != value)
                {
                    // Changing the member name does not reload items; the new name is used on the
                    // next SetItems call.
                    displayMember = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置一个属性，该属性将用作 ListBox 中的项的实际值。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置一个属性，该属性将用作 ListBox 中的项的实际值。"),
            DefaultValue("")
        ]
        public string ValueMember
        {
            get
            {
                return valueMember;
            }
            set
            {
                if (valueMember != value)
                {
                    // Like DisplayMember, takes effect only when SetItems runs again.
                    valueMember = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置格式说明符字符，指示如何显示值。
        /// </summary>
        [
            Category("Norneto"),
            Description("获取或设置格式说明符字符，指示如何显示值。"),
            DefaultValue("")
        ]
        public string FormatString
        {
            get
            {
                return formatString;
            }
            set
            {
                if (formatString != value)
                {
                    // Stored only; the shown item-building code does not read this value.
                    formatString = value;
                }
            }
        }

        #endregion // 属性

        #region 构造函数

        /// <summary>
        /// 构造函数。
        /// </summary>
        public ListBox()
        {
            ///控件的共有属性初始化
            this.selectionMode = ListBoxSelectionMode.One;
            // These defaults match the DefaultValue attributes on the properties, so the designer
            // does not serialize them when unchanged.
            this.itemHeight = 40;
            this.checkBoxOffsetX = 4;
            this.textOffsetX = 10;
            this.borderLayout = BorderLayout.All;
            this.titleHeight = 40;
            this.displayMember = string.Empty;
            this.valueMember = string.Empty;
            this.formatString = string.Empty;

            ///控件的私有属性初始化
            this.viewPort = System.Drawing.Rectangle.Empty;
            this.flagWidth = 4;
            // -1 marks that no visible range has been computed yet; GetViewPortIndex overwrites
            // both indexes on each paint.
            this.lastVisibleIndex = -1;
            this.blendEx = new System.Drawing.Drawing2D.Blend();

            ///控件的样式设置
            SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            // UserPaint with AllPaintingInWmPaint and double buffering routes all drawing through
            // OnPaint and OnPaintBackground into an off-screen buffer.
            SetStyle(ControlStyles.Opaque, false);
            // Selectable lets the control take focus, which ProcessCmdKey and the key handlers
            // need.
            SetStyle(ControlStyles.Selectable, true);

            ///hover光标
            this.hoverCursor = Cursors.Hand;

            ///pressed光标
            this.pressedCursor = Cursors.WaitCursor;

            ///VScrollBar
            this.VScrollBar = new VScrollBarEngine(this);

            ///blendEx
            this.blendEx.Positions = new float[] { 0.0F, 0.25f, 0.5F, 0.75F, 1.0F };
            // In a GDI+ Blend each factor is the share of the end colour, so with a transparent
            // end colour the lines drawn with this blend fade out at both ends (factor 1.0) and
            // are most visible at the middle (factor 0.5).
            this.blendEx.Factors = new float[] { 1.00F, 0.70F, 0.5F, 0.70F, 1.00F };

            ///BackColor
            base.BackColor = System.Drawing.Color.White;
            // Written to the base properties so the overridden setters do not copy them into the
            // skin here.
            base.ForeColor = System.Drawing.SystemColors.ControlText;
        }

        #endregion // 构造函数
        #region 方法

        /// <summary>
        /// 资源释放。
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                // The item collection is disposed only on an explicit Dispose, not from a
                // finalizer path.
                if (items != null)
                {
                    items.Dispose();
                }
            }

            if (titleFont != null)
            {
                // TitleFont is treated as owned by the control and disposed whenever Dispose runs.
                titleFont.Dispose();
            }

            ///调用基类的资源释放代码
            base.Dispose(disposing);
        }

        #endregion // 方法

        #region 请求初始化控件（由系统实现）

        /// <summary>
        /// BeginInit
        /// </summary>
        void System.ComponentModel.ISupportInitialize.BeginInit()
        {
            // Lets the designer set many properties without each setter triggering layout or
            // repaint.
            this.IsInitializing = true;
        }

        /// <summary>
        /// EndInit
        /// </summary>
        void System.ComponentModel.ISupportInitialize.EndInit()
        {
            this.IsInitializing = false;

            if (!this.DesignMode)
            {
                ///ListBoxItem对象是在运行期通过源数据进行初始化的，那么可以屏蔽一次操作
                this.IsBeginUpdate = true;
                // Loads items from DataSource only when all three binding inputs are present,
                // covering designer code that sets DataSource before DisplayMember and
                // ValueMember.
                if (!string.IsNullOrEmpty(this.DisplayMember) && !string.IsNullOrEmpty(this.ValueMember) && this.DataSource != null)
                {
                    // IsBeginUpdate is true here, so SetItems restores it to true afterwards and
                    // skips its own repaint; the single repaint below follows.
                    this.SetItems();
                }
                this.IsBeginUpdate = false;
            }

            // Invalidate returns while count is 0, so before the first paint this does nothing and
            // the first paint computes the layout.
            this.Invalidate("ISupportInitialize", true);
        }

        #endregion // 请求初始化控件（由系统实现）

        #region 绘制

        /// <summary>
        /// 开始绘画
        /// </summary>
        /// <param name="isPaintSelf"></param>
        /// <param name="e"></param>
        public void PaintControl(bool isPaintSelf, PaintEventArgs e)
        {
            Graphics g = e.Graphics;

            try
            {
                // The first paint is where layout happens: count goes to 1 and CalculateNcc runs,
                // because CalculateNcc refuses to work while count is 0.
                if (this.count == 0)
                {
                    this.count++;
                    this.CalculateNcc();
                }

                // Clearing to BackColor leaves the background for items in Normal state; only
                // current, pressed and hovered items fill their own background.
                g.Clear(this.BackColor);

                // Items outside the region being repainted are skipped, which keeps partial
                // invalidations cheap.
                Rectangle clipRect = e.ClipRectangle;

                // Fills firstVisibleIndex and lastVisibleIndex; when it returns false, for example
                // with no items, only the scroll bar, border and disabled overlay are drawn.
                if (GetViewPortIndex(ref this.firstVisibleIndex, ref this.lastVisibleIndex))
                {
                    Rectangle itemRect;
                    ListBoxItem lbi;
                    for (int i = this.firstVisibleIndex; i <= this.lastVisibleIndex; i++)
                    {
                        lbi = this.Items[i];

                        itemRect = lbi.ItemBounds;
                        if (clipRect.IntersectsWith(itemRect))
                        {
                            // Ordinary items and group titles have separate drawing paths; any
                            // style other than SubItem is drawn as a title.
                            if (lbi.Style == ListBoxItemStyle.SubItem)
                            {
                                this.DrawCommonItem(g, lbi, i);
                            }
                            else
                            {
                                this.DrawTitleItem(g, lbi);
                            }
                        }
                    }
                }

                // Scroll bar, border and disabled overlay are drawn after the items so they stay
                // on top of item backgrounds.
                this.VScrollBar.Draw(g);

                this.DrawBorder(g);

                this.DrawEnabledMode(g);

                ///绘制父控件的区域
                if (isPaintSelf && this.count >= 1)
                {
                    // The first self-paint only moves count from 1 to 2; from the second
                    // self-paint on, PaintTransparentToTop runs after drawing.
                    if (this.count == 1)
                    {
                        this.count++;
                    }
                    else
                    {
                        Norneto.Windows.Forms.PublicFuntion.PaintTransparentToTop(this);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any drawing exception is shown through Renderer.Exception instead of escaping
                // the paint handler.
                Norneto.Windows.Forms.Renderer.Exception(g, ex, this.BackColor);
            }
        }

        /// <summary>
        /// OnPaint
        /// </summary>
        /// <param name="e"></param>
        protected override void OnPaint(PaintEventArgs e)
        {
            // Marks this as a self-paint so the transparency pass at the end of PaintControl can
            // run.
            this.PaintControl(true, e);
        }

        /// <summary>
        /// OnPaintBackground
        /// </summary>
        /// <param name="pevent"></param>
        protected override void OnPaintBackground(PaintEventArgs pevent)
        {
            // The base background is drawn first, then parent regions are painted underneath for
            // the transparent-background support.
            base.OnPaintBackground(pevent);

            ///绘制所有父控件的区域
            Norneto.Windows.Forms.PublicFuntion.PaintTransparentFromBottom(this, pevent);
        }

        /// <summary>
        /// 使控件的指定区域无效。
        /// </summary>
        /// <param name="ySourceName">调用方法的属性或方法的名称</param>
        /// <param name="isSetCalculateNccBool">如果为 true 则重新计算控件坐标</param>
        internal void Invalidate(string ySourceName, bool isSetCalculateNccBool)
        {
            // An empty rectangle makes the rectangle overload invalidate the whole control.
            this.Invalidate(ySourceName, Rectangle.Empty, isSetCalculateNccBool);
        }

        /// <summary>
        /// 使控件的指定路径区域无效。
        /// </summary>
        /// <param name="ySourceName">调用方法的属性或方法的名称</param>
        /// <param name="path">路径</param>
        /// <param name="isSetCalculateNccBool">如果为 true 则重新计算控件坐标</param>
        internal void Invalidate(string ySourceName, GraphicsPath path, bool isSetCalculateNccBool)
        {
            if (this.IsInitializing)
            {
                return;
            }

            // Before the first paint there is no layout to refresh, so requests are dropped; the
            // first paint draws everything anyway.
            if (this.count == 0)
            {
                return;
            }

            ///正在进行无效处理时不重复处理
            if (this.isInvalidating)
            {
                return;
            }

            if (this.IsBeginUpdate)
            {
                return;
            }

            if (this.ClientRectangle == Rectangle.Empty)
            {
                return;
            }

            // Set before CalculateNcc so any Invalidate called back during recomputation or scroll
            // bar initialisation returns at once.
            this.isInvalidating = true;

            // ySourceName only names the caller; past this point it is not used for any decision.
            if (string.IsNullOrEmpty(ySourceName))
            {
                ySourceName = "GetMethod.Null";
            }

            if (isSetCalculateNccBool)
            {
                this.CalculateNcc();
            }

            ///指定区域无效
            if (path == null || isSetCalculateNccBool)
            {
                // After a layout recompute every rectangle may have moved, so the whole control is
                // invalidated even when a path was given.
                this.Invalidate();
            }
            else
            {
                using (Region rgn = new Region(path))
                {
                    // The temporary Region is disposed right after use; the false argument leaves
                    // child controls out of the invalidation.
                    this.Invalidate(rgn, false);
                }
            }

            this.isInvalidating = false;
        }

        /// <summary>
        /// 使控件的指定矩形区域无效。
        /// </summary>
        /// <param name="ySourceName">调用方法的属性或方法的名称</param>
        /// <param name="rect">矩形</param>
        /// <param name="isSetCalculateNccBool">如果为 true 则重新计算控件坐标</param>
        internal void Invalidate(string ySourceName, Rectangle rect, bool isSetCalculateNccBool)
        {
            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            ///正在进行无效处理时不重复处理
            if (this.isInvalidating)
            {
                return;
            }

            if (this.IsBeginUpdate)
            {
                return;
            }

            if (this.ClientRectangle == Rectangle.Empty)
            {
                return;
            }

            // Same guard and flow as the path overload; here an empty rectangle or a layout
            // recompute means the whole control.
            this.isInvalidating = true;

            if (string.IsNullOrEmpty(ySourceName))
            {
                ySourceName = "GetMethod.Null";
            }

            if (isSetCalculateNccBool)
            {
                this.CalculateNcc();
            }

            ///指定区域无效
            if (rect == Rectangle.Empty || isSetCalculateNccBool)
            {
                this.Invalidate();
            }
            else
            {
                // Repaints only the given rectangle, as used for single-row updates such as the
                // old current item.
                this.Invalidate(rect, false);
            }

            this.isInvalidating = false;
        }

        /// <summary>
        /// 开始 UI 更新操作，禁止重绘操作。
        /// </summary>
        public void BeginUpdate()
        {
            // Calls do not nest: a single EndUpdate re-enables painting regardless of how many
            // BeginUpdate calls came before.
            this.IsBeginUpdate = true;
        }

        /// <summary>
        /// 结束 UI 更新操作，允许重绘操作。
        /// </summary>
        public void EndUpdate()
        {
            this.IsBeginUpdate = false;
            // Ending an update always recomputes layout, since items may have been added, removed
            // or resized meanwhile.
            this.Invalidate("EndUpdate", true);
        }

        /// <summary>
        /// 计算控件的装饰参数，如较多的坐标
        /// </summary>
        private void CalculateNcc()
        {
            if (IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            ///计算viewPort，控件剪切区域为viewPort
            this.viewPort = this.ClientRectangle;

            // Each side is checked for exact equality with that side or All, matching the
            // one-pixel strips DrawBorder paints.
            if (this.BorderLayout == BorderLayout.Left || this.BorderLayout == BorderLayout.All)
            {
                this.viewPort.Width -= 1;
                this.viewPort.X += 1;
            }

            if (this.BorderLayout == BorderLayout.Right || this.BorderLayout == BorderLayout.All)
            {
                this.viewPort.Width -= 1;
            }

            if (this.BorderLayout == BorderLayout.Top || this.BorderLayout == BorderLayout.All)
            {
                this.viewPort.Height -= 1;
                this.viewPort.Y += 1;
            }

            if (this.BorderLayout == BorderLayout.Bottom || this.BorderLayout == BorderLayout.All)
            {
                this.viewPort.Height -= 1;
            }

            ///设置每一子元素的范围
            ListBoxItem lbi = null;

            // Items are stacked from y = 0, not from viewPort.Top; the running total also ends up
            // as the full content height.
            int buttom = 0;

            int height = 0;

            for (int i = 0; i < this.Items.Count; i++)
            {
                lbi = this.Items[i];
                if (lbi.Height == 0)
                {
                    // A per-item Height of 0 means use the control setting: ItemHeight for
                    // ordinary items, TitleHeight for any other style.
                    height = lbi.Style == ListBoxItemStyle.SubItem ? this.ItemHeight : this.TitleHeight;
                }
                else
                {
                    height = lbi.Height;
                }


                // Example with defaults and BorderLayout.All: a title and two ordinary items get
                // rectangles at y 0, 40 and 80, each 198 wide and 40 high, starting at x 1.
                lbi.SetRectangle(new Rectangle
                    (
                        this.viewPort.Left,
                        buttom,
                        this.viewPort.Width,
                        height
                    ));

                buttom += height;
            }

            // The scroll bar receives the total content height, 120 in the three-item example,
            // together with the visible area.
            this.VScrollBar.Initialize(buttom, this.viewPort);
        }

        #region 绘制项

        /// <summary>
        /// 绘制一般项。
        /// </summary>
        /// <param name="g"></param>
        /// <param name="lbi"></param>
        /// <param name="index"></param>
        private void DrawCommonItem(Graphics g, ListBoxItem lbi, int index)
        {
            Rectangle flagRect = Rectangle.Empty;

            Rectangle tickRect = Rectangle.Empty;

            Rectangle textRect = Rectangle.Empty;

            ///如果是单选
            if (this.SelectionMode == ListBoxSelectionMode.One)
            {
                ///绘制标识图标       
                flagRect = new Rectangle
                (
                    lbi.ItemBounds.Left,
                    lbi.ItemBounds.Top,
                    this.flagWidth,
                    lbi.ItemBounds.Height
                );

                ///绘制文本
                textRect = new Rectangle
                (
                    flagRect.Right + this.TextOffsetX,
                    lbi.ItemBounds.Top,
                    lbi.ItemBounds.Right - flagRect.Right - this.TextOffsetX,
                    lbi.ItemBounds.Height
                );
            }
            else
            {
                ///绘制标识图标
                int tickRectSize = 20;
                // The checkbox is 20 pixels square unless the row is shorter; a 16-pixel row gives
                // a 14-pixel box, while a 20-pixel row keeps 20.
                if (tickRectSize > lbi.ItemBounds.Height)
                {
                    tickRectSize = lbi.ItemBounds.Height - 2;
                }

                if (this.checkBoxRightToLeft)
                {
                    // Right-aligned box sits left of the scroll bar width and CheckBoxOffsetX,
                    // vertically centred; text fills the space from TextOffsetX up to the box.
                    tickRect = new Rectangle
                    (
                        lbi.ItemBounds.Right - this.VScrollBar.Width - this.checkBoxOffsetX - tickRectSize,
                        lbi.ItemBounds.Top + (lbi.ItemBounds.Height - tickRectSize) / 2,
                        tickRectSize,
                        tickRectSize
                    );

                    ///绘制文本
                    textRect = new Rectangle
                    (
                        lbi.ItemBounds.Left + this.TextOffsetX,
                        lbi.ItemBounds.Top,
                        tickRect.Left - lbi.ItemBounds.Left - this.TextOffsetX,
                        lbi.ItemBounds.Height
                    );
                }
                else
                {
                    // Left-aligned example for ItemBounds (1, 40, 198, 40): box (5, 50, 20, 20),
                    // text from x 35 with width 164.
                    tickRect = new Rectangle
                    (
                        lbi.ItemBounds.Left + this.CheckBoxOffsetX,
                        lbi.ItemBounds.Top + (lbi.ItemBounds.Height - tickRectSize) / 2,
                        tickRectSize,
                        tickRectSize
                    );

                    ///绘制文本
                    textRect = new Rectangle
                    (
                        tickRect.Right + this.TextOffsetX,
                        lbi.ItemBounds.Top,
                        lbi.ItemBounds.Right - tickRect.Right - this.TextOffsetX,
                        lbi.ItemBounds.Height
                    );
                }
            }

            ///绘制背景
            ///绘制焦点项
            if ((object)lbi == (object)this.CurrentItem)
            {
                // The current item background takes precedence over pressed and hover backgrounds;
                // the comparison is on references, so an overloaded equality operator on
                // ListBoxItem would not affect it.
                g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinNormal.BackColorCurrentItem), lbi.ItemBounds);
            }
            else
            {
                // Items in Normal state get no fill here and keep the background cleared in
                // PaintControl.
                if (lbi.ShowState == ShowStates.Pressed)
                {
                    g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinPressed.BackColorItem), lbi.ItemBounds);
                }
                else if (lbi.ShowState == ShowStates.Hover)
                {
                    g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinHover.BackColorItem), lbi.ItemBounds);
                }
            }

            ///绘制文本
            if (!string.IsNullOrEmpty(lbi.Text))
            {
                // PreserveGraphicsClipping keeps text inside the clip set on the Graphics;
                // NoPrefix stops an ampersand from being shown as an underlined mnemonic.
                TextFormatFlags textFlags = TextFormatFlags.PreserveGraphicsClipping;
                ///禁用 & 解析
                textFlags |= TextFormatFlags.NoPrefix;
                ///垂直居中
                textFlags |= TextFormatFlags.VerticalCenter;
                ///水平左对齐
                textFlags |= TextFormatFlags.Left;

                ///鼠标左键或空格键按下时
                if (this.spacePressed)
                {
                    ///选中时
                    if (lbi.Selected)
                    {
                        // A bold copy of the control font is created per selected item and
                        // disposed right after drawing.
                        using (Font boldFont = new Font(this.Font, FontStyle.Bold))
                        {
                            Norneto.Windows.Forms.Renderer.DrawTextMouseLeftDown(g, lbi.Text, boldFont, textRect, this.SkinSeleted.ForeColorItem, textFlags);
                        }
                    }
                    else
                    {
                        Norneto.Windows.Forms.Renderer.DrawTextMouseLeftDown(g, lbi.Text, this.Font, textRect, this.SkinPressed.ForeColorItem, textFlags);
                    }
                }
                else
                {
                    ///选中时
                    if (lbi.Selected)
                    {
                        using (Font boldFont = new Font(this.Font, FontStyle.Bold))
                        {
                            Norneto.Windows.Forms.Renderer.DrawText(g, lbi.Text, boldFont, textRect, this.SkinSeleted.ForeColorItem, textFlags);
                        }
                    }
                    else
                    {
                        // Unselected text uses the hover colour only when this row is hovered,
                        // otherwise the normal item colour.
                        Norneto.Windows.Forms.Renderer.DrawText(g, lbi.Text, this.Font, textRect, lbi.ShowState == ShowStates.Hover ? this.SkinHover.ForeColorItem : this.SkinNormal.ForeColorItem, textFlags);
                    }
                }
            }

            ///绘制标识
            if (lbi.Style == ListBoxItemStyle.SubItem)
            {
                // This check always passes here, since PaintControl calls DrawCommonItem only for
                // SubItem rows.
                if (lbi.Selected)
                {
                    /// 绘制标识图标及选中项背景
                    if (this.SelectionMode == ListBoxSelectionMode.One)
                    {
                        /// 绘制选中项
                        g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinSeleted.ForeColorFlag), flagRect);
                    }
                    else
                    {
                        // Selected checkbox: rounded box with corner radius 3, filled, outlined,
                        // then a check mark drawn inside; the path is disposed after use.
                        using (GraphicsPath pathLeftTop = Norneto.Windows.Forms.Renderer.CreateCornerPath(tickRect, 3, BorderCornerMode.All))
                        {
                            Norneto.Windows.Forms.Renderer.FillPath(g, pathLeftTop, this.SkinSeleted.BackColorTick);

                            Norneto.Windows.Forms.Renderer.DrawBorder(g, pathLeftTop, this.SkinSeleted.BorderColorTick, 1);
                        }

                        Norneto.Windows.Forms.Renderer.DrawCheckBoxState(g, CheckState.Checked, tickRect, this.SkinSeleted.ForeColorTick);
                    }
                }
                else
                {
                    // An empty outlined box is drawn for unselected rows only in MultiSimple mode.
                    if (this.SelectionMode == ListBoxSelectionMode.MultiSimple)
                    {
                        using (GraphicsPath pathLeftTop = Norneto.Windows.Forms.Renderer.CreateCornerPath(tickRect, 3, BorderCornerMode.All))
                        {
                            Norneto.Windows.Forms.Renderer.DrawBorder(g, pathLeftTop, this.SkinNormal.BorderColorTick, 1);
                        }
                    }
                }
            }

            ///绘制items分割线
            if (this.ShowItemSplitLine)
            {
                // The last item gets no split line, so the list does not end with a line at its
                // bottom edge.
                if (index < this.Items.Count - 1)
                {
                    Rectangle lineRect = new Rectangle
                    (
                        lbi.ItemBounds.Left,
                        lbi.ItemBounds.Bottom - 1, 
                        lbi.ItemBounds.Width,
                        1
                    );

                    // Horizontal gradient (angle 0) from the split colour to the same colour with
                    // alpha 0, shaped by blendEx; the one-pixel line sits on the item's bottom
                    // row.
                    using (System.Drawing.Drawing2D.LinearGradientBrush brush = new System.Drawing.Drawing2D.LinearGradientBrush(lineRect, this.SkinNormal.SplitLineColor, Color.FromArgb(0, this.SkinNormal.SplitLineColor), 0f))
                    {
                        brush.Blend = this.blendEx;
                        g.FillRectangle(brush, lineRect);
                    }
                }
            }
        }

        /// <summary>
        /// 绘制分组项。
        /// </summary>
        /// <param name="g"></param>
        /// <param name="lbi"></param>
        private void DrawTitleItem(Graphics g, ListBoxItem lbi)
        {
            ///绘制文本
            if (!string.IsNullOrEmpty(lbi.Text))
            {
                TextFormatFlags textFlags = TextFormatFlags.PreserveGraphicsClipping;
                ///禁用 & 解析
                textFlags |= TextFormatFlags.NoPrefix;
                ///垂直居中
                textFlags |= TextFormatFlags.VerticalCenter;
                ///水平居中
                textFlags |= TextFormatFlags.HorizontalCenter;

                // Title text is centred horizontally across the full row, using TitleFont when set
                // and the control font otherwise.
                Norneto.Windows.Forms.Renderer.DrawText(g, lbi.Text, this.TitleFont == null ? this.Font : this.TitleFont, lbi.ItemBounds, this.SkinNormal.ForeColorTitle, textFlags);
            }

            ///绘制复选框，复选框的动态状态由主体控件Item相关事件激活完成
            if (this.SelectionMode == ListBoxSelectionMode.MultiSimple)
            {
                // Uses the same geometry as the hit test in the mouse handlers, so the drawn box
                // and the clickable box match.
                Rectangle tickRect = this.TitleCheckBoxRectangle(lbi);

                // A selected title box is filled and checked but, unlike ordinary rows, gets no
                // outline.
                if (lbi.Selected)
                {
                    using (GraphicsPath pathLeftTop = Norneto.Windows.Forms.Renderer.CreateCornerPath(tickRect, 3, BorderCornerMode.All))
                    {
                        Norneto.Windows.Forms.Renderer.FillPath(g, pathLeftTop, this.SkinSeleted.BackColorTick);
                    }

                    Norneto.Windows.Forms.Renderer.DrawCheckBoxState(g, CheckState.Checked, tickRect, this.SkinSeleted.ForeColorTick);
                }
                else
                {
                    // Unselected title checkbox is drawn as an outline only.
                    using (GraphicsPath pathLeftTop = Norneto.Windows.Forms.Renderer.CreateCornerPath(tickRect, 3, BorderCornerMode.All))
                    {
                        Norneto.Windows.Forms.Renderer.DrawBorder(g, pathLeftTop, this.SkinNormal.BorderColorTick, 1);
                    }
                }
            }

            ///绘制分割线
            Rectangle lineRect = new Rectangle
            (
                lbi.ItemBounds.Left,
                lbi.ItemBounds.Bottom - 2,
                lbi.ItemBounds.Width,
                2
            );

            // Every title gets a two-pixel underline in the title text colour, fading at both ends
            // through blendEx.
            using (System.Drawing.Drawing2D.LinearGradientBrush brush = new System.Drawing.Drawing2D.LinearGradientBrush(lineRect, this.SkinNormal.ForeColorTitle, Color.FromArgb(0, this.SkinNormal.ForeColorTitle), 0f))
            {
                brush.Blend = this.blendEx;
                g.FillRectangle(brush, lineRect);
            }
        }

        #endregion // 绘制项
        #region 绘制边框

        /// <summary>
        /// 绘制列表框边框
        /// </summary>
        /// <param name="g"></param>
        private void DrawBorder(Graphics g)
        {
            ///无边框
            if (this.BorderLayout == BorderLayout.None)
            {
                return;
            }

            ///控件矩形范围
            Rectangle clientRect = this.ClientRectangle;

            ///边框宽度
            int borderSizeWidth = 1;

            ///绘制边框
            if (this.BorderLayout == BorderLayout.Left || this.BorderLayout == BorderLayout.All)
            {
                // Each side is a one-pixel filled strip along the client edge, the same pixel
                // CalculateNcc excluded from viewPort.
                g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinNormal.BorderColor), clientRect.Left, clientRect.Top, borderSizeWidth, clientRect.Height);
            }
            if (this.BorderLayout == BorderLayout.Right || this.BorderLayout == BorderLayout.All)
            {
                g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinNormal.BorderColor), clientRect.Right - borderSizeWidth, clientRect.Top, borderSizeWidth, clientRect.Height);
            }
            if (this.BorderLayout == BorderLayout.Top || this.BorderLayout == BorderLayout.All)
            {
                g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinNormal.BorderColor), clientRect.Left, clientRect.Top, clientRect.Width, borderSizeWidth);
            }
            if (this.BorderLayout == BorderLayout.Bottom || this.BorderLayout == BorderLayout.All)
            {
                g.FillRectangle(Norneto.Windows.Forms.Renderer.GetBrush(this.SkinNormal.BorderColor), clientRect.Left, clientRect.Bottom - borderSizeWidth, clientRect.Width, borderSizeWidth);
            }
        }

        #endregion // 绘制边框
        #region 绘制被禁用的状态

        /// <summary>
        /// 绘制被禁用的状态。
        /// </summary>
        /// <param name="g"></param>
        private void DrawEnabledMode(Graphics g)
        {
            if (this.Enabled)
            {
                // Enabled controls get no overlay; disabled ones get the overlay drawn over the
                // whole client area after everything else.
                return;
            }

            ///控件矩形范围
            Rectangle clientRect = this.ClientRectangle;

            Norneto.Windows.Forms.Renderer.DrawEnabled(g, clientRect);
        }

        #endregion // 绘制被禁用的状态

        #endregion // 绘制

        #region 公共方法(PublicFuntion方法)

        /// <summary>
        /// 计算TitleItem中checkbox的坐标
        /// </summary>
        /// <param name="lbi"></param>
        /// <returns></returns>
        internal Rectangle TitleCheckBoxRectangle(ListBoxItem lbi)
        {
            // Ordinary items have no title checkbox; returning Rectangle.Empty makes every
            // Contains test on the result fail.
            if (lbi.Style != ListBoxItemStyle.TitleItem)
            {
                return Rectangle.Empty;
            }

            // Single-selection mode shows no title checkboxes, so the empty rectangle again
            // disables hit testing.
            if (this.SelectionMode == ListBoxSelectionMode.One)
            {
                return Rectangle.Empty;
            }

            Rectangle returnRect;

            ///绘制标识图标
            int tickRectSize = 20;
            // Same size and placement rules as the checkbox of ordinary rows in DrawCommonItem, so
            // both columns line up.
            if (tickRectSize > lbi.ItemBounds.Height)
            {
                tickRectSize = lbi.ItemBounds.Height - 2;
            }

            if (this.checkBoxRightToLeft)
            {
                returnRect = new Rectangle
                (
                    lbi.ItemBounds.Right - this.VScrollBar.Width - this.checkBoxOffsetX - tickRectSize,
                    lbi.ItemBounds.Top + (lbi.ItemBounds.Height - tickRectSize) / 2,
                    tickRectSize,
                    tickRectSize
                );
            }
            else
            {
                returnRect = new Rectangle
                (
                    lbi.ItemBounds.Left + this.CheckBoxOffsetX,
                    lbi.ItemBounds.Top + (lbi.ItemBounds.Height - tickRectSize) / 2,
                    tickRectSize,
                    tickRectSize
                );
            }

            return returnRect;
        }

        #endregion // 公共方法(PublicFuntion方法)

        #region Cursor

        /// <summary>
        /// 当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。
        /// </summary>
        [
            Description("当鼠标悬停(热跟踪)和鼠标按下时，使用的光标。"),
            DefaultValue(typeof(Cursor), "Hand"),
            Category("Norneto")
        ]
        public Cursor CursorHover
        {
            get
            {
                return this.hoverCursor;
            }
            set
            {
                if (this.hoverCursor != value)
                {
                    // Stored only; AdjustCursor applies it, and a value of Cursors.Default turns
                    // hover cursors off.
                    this.hoverCursor = value;
                }
            }
        }

        /// <summary>
        /// 当鼠标或键盘按下时，使用的光标。
        /// </summary>
        [
            Description("当鼠标或键盘按下时，使用的光标。"),
            DefaultValue(typeof(Cursor), "WaitCursor"),
            Category("Norneto")
        ]
        public Cursor CursorPressed
        {
            get
            {
                return this.pressedCursor;
            }
            set
            {
                if (this.pressedCursor != value)
                {
                    // Cursors.Default turns the pressed cursor off in AdjustCursor.
                    this.pressedCursor = value;
                }
            }
        }

        #endregion // Cursor
        #region 鼠标操作

        /// <summary>
        /// 鼠标按下时首先产生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);

            // Focus is taken before the guards, so clicking gives keyboard focus even before the
            // first paint.
            this.Focus();

            if (this.IsInitializing)
            {
                return;
            }

            // Without a first paint there are no item rectangles to hit test.
            if (this.count == 0)
            {
                return;
            }

            Point p = new Point(e.X, e.Y);

            if (e.Button == MouseButtons.Left)
            {
                ///当滚动条的RepeatButton被按下时，暂不处理List控件的MouseDown事件
                if (this.VScrollBar.MouseMoved(p))
                {
                    return;
                }

                ///记录鼠标按下时的坐标
                this.MouseLDownLocation = p;

                ///按下键
                this.spacePressed = true;

                // Remembered so OnMouseUp can check that the release happens over the same item.
                this.downListBoxItem = this.ItemFromPoint(p);

                if (this.downListBoxItem != null)
                {
                    // Ordinary rows show pressed wherever they are clicked.
                    if (this.downListBoxItem.Style == ListBoxItemStyle.SubItem)
                    {
                        this.downListBoxItem.ShowState = ShowStates.Pressed;
                    }

                    // In MultiSimple mode a title row shows pressed only when the press lands
                    // inside its checkbox; elsewhere on the title it is set to Normal.
                    if (this.downListBoxItem.Style == ListBoxItemStyle.TitleItem && this.SelectionMode == ListBoxSelectionMode.MultiSimple)
                    {
                        if (this.TitleCheckBoxRectangle(this.downListBoxItem).Contains(this.MouseLDownLocation))
                        {
                            this.downListBoxItem.ShowState = ShowStates.Pressed;
                        }
                        else
                        {
                            this.downListBoxItem.ShowState = ShowStates.Normal;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// OnMouseMove
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);

            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            // Stored for every move so later key-up and mouse-up logic can tell whether the
            // pointer is still over an item or checkbox.
            this.oldMouseLocation = new Point(e.X, e.Y);

            ///未按下时先交由滚动条处理
            if (!this.spacePressed)
            {
                // While nothing is pressed the scroll bar gets first chance; if it reports the
                // pointer, item hover tracking is skipped.
                if (this.VScrollBar.MouseOver(this.oldMouseLocation))
                {
                    return;
                }
            }

            // Hover tracking runs only with no button held, so a drag keeps the pressed state set
            // at mouse down.
            if (e.Button == MouseButtons.None)
            {
                ListBoxItem lbi = this.ItemFromPoint(this.oldMouseLocation);

                // When the pointer moves to a different item or to empty space, the previously
                // hovered item goes back to Normal.
                if (lbi != this.moveMoseListBoxItem)
                {
                    if (this.moveMoseListBoxItem != null)
                    {
                        this.moveMoseListBoxItem.ShowState = ShowStates.Normal;
                    }

                    this.moveMoseListBoxItem = lbi;
                }

                // An ordinary row becomes Hover anywhere inside it; a title row becomes Hover only
                // over its checkbox in MultiSimple mode.
                if (lbi != null)
                {
                    if (lbi.Style == ListBoxItemStyle.SubItem)
                    {
                        lbi.ShowState = ShowStates.Hover;
                    }

                    if (lbi.Style == ListBoxItemStyle.TitleItem && this.SelectionMode == ListBoxSelectionMode.MultiSimple)
                    {
                        if (this.TitleCheckBoxRectangle(lbi).Contains(this.oldMouseLocation))
                        {
                            lbi.ShowState = ShowStates.Hover;
                        }
                        else
                        {
                            lbi.ShowState = ShowStates.Normal;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// 释放鼠标按下时产生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);

            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            Point p = new Point(e.X, e.Y);

            // Only left-button releases change state; other buttons leave spacePressed and the
            // pressed item as they are.
            if (e.Button == MouseButtons.Left)
            {
                ///按下键
                this.spacePressed = false;

                this.MouseLDownLocation = Point.Empty;

                ///用来将滚动条取消按下状态
                this.VScrollBar.MouseUp();

                ListBoxItem upListBoxItem = this.ItemFromPoint(p);

                // A click counts only when press and release are over the same item object; both
                // null means a press and release outside any item, which the inner null check
                // ignores.
                if ((object)upListBoxItem == (object)this.downListBoxItem)
                {
                    if (this.downListBoxItem != null)
                    {
                        if (this.downListBoxItem.Style == ListBoxItemStyle.SubItem)
                        {
                            if (this.SelectionMode == ListBoxSelectionMode.One)
                            {
                                // Clicking the already-selected row in single mode changes
                                // nothing; otherwise SetSelected selects the row, makes it current
                                // and scrolls it into view.
                                if (!this.downListBoxItem.Selected)
                                {
                                    this.downListBoxItem.ShowState = ShowStates.Normal;
                                    this.SetSelected(this.downListBoxItem);
                                }
                            }
                            else
                            {
                                ///直接设置字段，避免通过CurrentItem滚动列表
                                currentItem = this.downListBoxItem;
                                // Multi mode toggles the row; the show state goes back to Hover
                                // since the pointer is still over it.
                                this.downListBoxItem.ShowState = ShowStates.Hover;
                                this.SetSelected(this.downListBoxItem, !this.downListBoxItem.Selected);
                            }
                        }

                        // A title toggles only if the release is inside its checkbox; toggling a
                        // title cascades to its group in SetSelected.
                        if (this.downListBoxItem.Style == ListBoxItemStyle.TitleItem && this.SelectionMode == ListBoxSelectionMode.MultiSimple)
                        {
                            Rectangle tickRect = this.TitleCheckBoxRectangle(this.downListBoxItem);
                            if (tickRect.Contains(p))
                            {
                                // The title shows Hover if the last move was over the checkbox,
                                // otherwise Normal.
                                this.downListBoxItem.ShowState = tickRect.Contains(this.oldMouseLocation) ? ShowStates.Hover : ShowStates.Normal;
                                this.SetSelected(this.downListBoxItem, !this.downListBoxItem.Selected);
                            }
                        }
                    }
                }
                else
                {
                    // Press and release on different items cancel the click and reset the pressed
                    // item to Normal.
                    if (this.downListBoxItem != null)
                    {
                        this.downListBoxItem.ShowState = ShowStates.Normal;
                    }
                }

                // Cleared after every left release so a later release cannot match a stale press.
                downListBoxItem = null;
            }
        }

        /// <summary>
        /// 鼠标离开控件时触发
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);

            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            ///鼠标离开Control，如果存在Hover物件那么重置Normal           
            if (this.moveMoseListBoxItem != null)
            {
                // Leaving the control clears any hover highlight.
                this.moveMoseListBoxItem.ShowState = ShowStates.Normal;
            }

            this.moveMoseListBoxItem = null;

            // Reset so a later Space key-up does not see the pointer as still over the current
            // item, unless that item covers the point (0, 0).
            this.oldMouseLocation = Point.Empty;

            // Lets the scroll bar engine clear its own hover state.
            this.VScrollBar.MouseLeave();
        }

        /// <summary>
        /// 当鼠标滚动滚轮时触发。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);

            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            // Wheel scrolling is ignored when the scroll bar is hidden, as all content then fits.
            if (this.VScrollBar.Visible)
            {
                ///滑轮每次的滑动行数
                int wheelScrollLines = 4;

                // Finds the item at the top of the visible area; the one-pixel inset is needed
                // because IndexFromPoint treats an item's top edge as outside it.
                int index = this.IndexFromPoint(this.viewPort.Left + 1, this.viewPort.Top + 1);

                if (e.Delta > 0)
                {
                    // Example: top index 10 scrolls to 6; top index 2 gives -2 and clamps to 0. If
                    // no item is found, -1 becomes -5 and also clamps to 0.
                    int topIndex = index - wheelScrollLines;
                    if (topIndex >= 0)
                    {
                        this.ScrollItemToTop(topIndex);
                    }
                    else
                    {
                        this.ScrollItemToTop(0);
                    }
                }
                else if (e.Delta < 0)
                {
                    // Example with 12 items: top index 10 gives 14, beyond the list, so the last
                    // item is requested, which ScrollItemToTop maps to the scroll maximum.
                    int topIndex = index + wheelScrollLines;
                    if (topIndex < this.Items.Count)
                    {
                        this.ScrollItemToTop(topIndex);
                    }
                    else
                    {
                        this.ScrollItemToTop(this.Items.Count - 1);
                    }
                }
            }
        }

        /// <summary>
        /// 调整鼠标箭头样式。
        /// </summary>
        /// <param name="isOver"></param>
        internal void AdjustCursor(bool isOver)
        {
            // With both cursors set to Cursors.Default the cursor is left alone and no original
            // cursor is captured.
            if (this.CursorHover != Cursors.Default || this.CursorPressed != Cursors.Default)
            {
                if (this.originalCursor == null)
                {
                    // Captured once, the first time AdjustCursor has work to do, and used from
                    // then on as the restore cursor.
                    this.originalCursor = this.Cursor;
                }

                // Pressed state takes priority over hover.
                if (this.CursorPressed != Cursors.Default && this.spacePressed)
                {
                    this.Cursor = this.CursorPressed;
                }
                else if (this.CursorHover != Cursors.Default && isOver)
                {
                    this.Cursor = this.CursorHover;
                }
                else
                {
                    this.Cursor = this.originalCursor;
                }
            }
        }

        #endregion // 鼠标操作

        #region 键盘事件

        /// <summary>
        /// 当键按下时触发
        /// </summary>
        /// <param name="msg"></param>
        /// <param name="keyData"></param>
        /// <returns></returns>
        [SecurityPermissionAttribute(SecurityAction.LinkDemand, Flags = SecurityPermissionFlag.UnmanagedCode)]
        protected override bool ProcessCmdKey(ref Message msg, Keys keyData)
        {
            // Up and Down are handled here, before normal key routing, and returning true consumes
            // them.
            if (this.ProcessKeyActivate(keyData))
            {
                return true;
            }

            return base.ProcessCmdKey(ref msg, keyData);
        }

        /// <summary>
        /// 处理键盘交互
        /// </summary>
        /// <param name="keyData"></param>
        /// <returns></returns>
        private bool ProcessKeyActivate(Keys keyData)
        {
            Keys key = keyData;
            // keyData includes modifier flags, so combinations such as Shift plus Up do not match
            // these cases and go to the base handler.
            switch (key)
            {
                case Keys.Up:
                    {
                        return this.ProcessUpKey(keyData);
                    }

                case Keys.Down:
                    {
                        return this.ProcessDownKey(keyData);
                    }

                // Left and Right return false so the base handler still processes them.
                case Keys.Left: ///不作处理
                case Keys.Right: ///不作处理
                default:
                    {
                        return false;
                    }
            }
        }

        /// <summary>
        /// 处理向上键状况。
        /// </summary>
        /// <param name="keyData"></param>
        /// <returns></returns>
        private bool ProcessUpKey(Keys keyData)
        {
            /// 停止绘制或未进行初始化
            if (this.IsInitializing)
            {
                return false;
            }

            if (this.count == 0)
            {
                return false;
            }

            // With no current item, either arrow key goes to the first ordinary item in the list;
            // title items are skipped.
            if (this.CurrentItem == null)
            {
                foreach (ListBoxItem item in this.Items)
                {
                    if (item.Style == ListBoxItemStyle.SubItem)
                    {
                        if (this.SelectionMode == ListBoxSelectionMode.One)
                        {
                            // In single mode SetSelected also makes the item current and scrolls
                            // it into view.
                            this.SetSelected(item);
                            break;
                        }
                        // In multi mode only the focus moves; selection is unchanged.
                        this.CurrentItem = item;
                        break;
                    }
                }
            }
            else
            {
                // Searches upward from the row above the current one for the nearest ordinary
                // item; title rows are passed over.
                int index = this.Items.IndexOf(this.CurrentItem);

                ///从当前项的上一项开始查找
                index--;

                if (index >= 0)
                {
                    ListBoxItem lbi;
                    for (int i = index; i >= 0; i--)
                    {
                        lbi = this.Items[i];
                        if (lbi.Style == ListBoxItemStyle.SubItem)
                        {
                            if (this.SelectionMode == ListBoxSelectionMode.One)
                            {
                                this.SetSelected(i);
                                break;
                            }
                            this.CurrentItem = lbi;
                            break;
                        }
                        else if (i == 0 && lbi.Style == ListBoxItemStyle.TitleItem)
                        {
                            this.AdjustSelectedItem(lbi);
                        }
                    }
                }
            }

            // The key is consumed even when focus could not move, such as at the top of the list.
            return true;
        }

        /// <summary>
        /// 处理向下键状况。
        /// </summary>
        /// <param name="keyData"></param>
        /// <returns></returns>
        private bool ProcessDownKey(Keys keyData)
        {
            /// 停止绘制或未进行初始化
            if (this.IsInitializing)
            {
                return false;
            }

            if (this.count == 0)
            {
                return false;
            }

            if (this.CurrentItem == null)
            {
                foreach (ListBoxItem item in this.Items)
                {
                    if (item.Style == ListBoxItemStyle.SubItem)
                    {
                        if (this.SelectionMode == ListBoxSelectionMode.One)
                        {
                            this.SetSelected(item);
                            break;
                        }

                        this.CurrentItem = item;
                        break;
                    }
                }
            }
            else
            {
                // Mirrors ProcessUpKey, searching downward from the row after the current one.
                int index = this.Items.IndexOf(this.CurrentItem);

                ///从当前项的下一项开始查找
                index += 1;

                if (index <= this.Items.Count - 1)
                {
                    ListBoxItem lbi;
                    for (int i = index; i < this.Items.Count; i++)
                    {
                        lbi = this.Items[i];
                        if (lbi.Style == ListBoxItemStyle.SubItem)
                        {
                            if (this.SelectionMode == ListBoxSelectionMode.One)
                            {
                                this.SetSelected(i);
                                break;
                            }
                            this.CurrentItem = lbi;
                            break;
                        }
                        else if (i == this.Items.Count - 1 && lbi.Style == ListBoxItemStyle.TitleItem)
                        {
                            // When the last row is a title, it is scrolled into view instead of
                            // moving focus.
                            this.AdjustSelectedItem(lbi);
                        }
                    }
                }
            }

            // Down is consumed even at the end of the list.
            return true;
        }

        /// <summary>
        /// 当键按下时触发
        /// </summary>
        /// <param name="kevent"></param>
        protected override void OnKeyDown(KeyEventArgs kevent)
        {
            base.OnKeyDown(kevent);

            /// 停止绘制或未进行初始化
            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            // In MultiSimple mode a Space press marks the current row as pressed; the selection
            // toggle waits for key-up.
            if (kevent.KeyData == Keys.Space && this.SelectionMode == ListBoxSelectionMode.MultiSimple && this.CurrentItem != null)
            {
                this.spacePressed = true;
                this.CurrentItem.ShowState = ShowStates.Pressed;
            }

            // A Click event is raised for every key press that gets past the guards, not only for
            // Space.
            this.OnClick(new EventArgs());
        }

        /// <summary>
        /// OnKeyUp
        /// </summary>
        /// <param name="kevent"></param>
        protected override void OnKeyUp(KeyEventArgs kevent)
        {
            base.OnKeyUp(kevent);

            /// 停止绘制或未进行初始化
            if (this.IsInitializing)
            {
                return;
            }

            if (this.count == 0)
            {
                return;
            }

            if (kevent.KeyData == Keys.Space && this.SelectionMode == ListBoxSelectionMode.MultiSimple && this.CurrentItem != null)
            {
                this.spacePressed = false;

                ///鼠标在条目的范围内释放按键则显示Hover效果，否则显示Normal效果
                this.CurrentItem.ShowState = this.CurrentItem.ItemBounds.Contains(this.oldMouseLocation) ? ShowStates.Hover : ShowStates.Normal;

                // Space release toggles the current row; a title row cannot be current, so this
                // never toggles a whole group.
                this.SetSelected(this.CurrentItem, !this.CurrentItem.Selected);
            }
        }

        #endregion // 键盘事件

        #region 事件

        /// <summary>
        /// 修改尺寸发生时触发
        /// </summary>
        /// <param name="e"></param>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);

            // Size changes alter viewPort and item widths, so layout is recomputed.
            this.Invalidate("OnResize", true);
        }

        /// <summary>
        /// ToString
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            return string.Format("Items.Count ： {0}", this.Items.Count.ToString());
        }

        #endregion

        #region 公共方法

        /// <summary>
        /// 选中或取消选中指定的 ListBox 选项。
        /// </summary>
        /// <param name="index">选项的索引</param>
        /// <param name="value">为 true 时选中，否则取消选中</param>
        public void SetSelected(int index, bool value)
        {
            // Selecting goes through SetSelected(int); the rest of this method deselects.
            if (value)
            {
                this.SetSelected(index);
            }
            else
            {
                ///index 小于零或大于项的数量。
                if (index < 0 || index >= this.Items.Count)
                {
                    return;
                }

                // Out-of-range indexes and already-unselected items return early without raising
                // the event.
                ListBoxItem selectedItem = this.Items[index];

                ///要取消选择的选项未被选中
                if (!selectedItem.Selected)
                {
                    return;
                }

                // Collects every item whose Selected value changes; the list is passed to
                // SelectedValueChanged.
                List<ListBoxItem> items = new List<ListBoxItem>();

                items.Add(selectedItem);

                ///将当前选中项设置为null
                this.selectedItem = null;

                ///单选时，当前项也设置为null
                if (this.SelectionMode == ListBoxSelectionMode.One)
                {
                    this.currentItem = null;
                }

                ///设置该选项的Selected状态
                selectedItem.Selected = false;

                if (this.SelectionMode == ListBoxSelectionMode.MultiSimple)
                {
                    // Deselecting a title in MultiSimple mode deselects every selected ordinary
                    // item up to the next title.
                    if (selectedItem.Style == ListBoxItemStyle.TitleItem)
                    {
                        ListBoxItem item;
                        for (int i = index + 1; i < this.Items.Count; i++)
                        {
                            item = this.Items[i];

                            if (item.Style == ListBoxItemStyle.TitleItem)
                            {
                                break;
                            }

                            if (item.Selected)
                            {
                                items.Add(item);

                                item.Selected = false;
                            }
                        }
                    }
                    else
                    {
                        ///常规项被取消选择时，它会引起与其对应的分组项变化
                        ListBoxItem titleItemRelation = this.ItemTitleRelation(selectedItem);

                        if (titleItemRelation != null)
                        {
                            // After an ordinary row is deselected its group is re-evaluated: group
                            // state 0 unticks the title and state 1 ticks it.
                            int tickType = this.TitleItemSelectedState(titleItemRelation);

                            ///分组内的每一项均未被选择
                            if (tickType == 0 && titleItemRelation.Selected)
                            {
                                ///取消选中分组项
                                items.Add(titleItemRelation);

                                titleItemRelation.Selected = false;
                            }

                            ///分组内的每一项均被选择
                            if (tickType == 1 && !titleItemRelation.Selected)
                            {
                                ///选中分组项
                                items.Add(titleItemRelation);

                                titleItemRelation.Selected = true;
                            }
                        }
                    }
                }

                ///激活选择项改事件的调用
                if (!this.IsInitializing)
                {
                    // Not raised while items are loading through SetItems.
                    this.OnSelectedValueChanged(new ListBoxItemEventArgs(items));
                }
            }
        }

        /// <summary>
        /// 选中或取消选中指定的 ListBox 选项。
        /// </summary>
        /// <param name="item"></param>
        /// <param name="value"></param>
        public void SetSelected(ListBoxItem item, bool value)
        {
            // An item not in Items gives an index outside the valid range, which the index
            // overload ignores.
            this.SetSelected(this.Items.IndexOf(item), value);
        }

        /// <summary>
        /// 选定指定的 ListBox 项。
        /// </summary>
        /// <param name="item"></param>
        public void SetSelected(ListBoxItem item)
        {
            this.SetSelected(this.Items.IndexOf(item));
        }

        /// <summary>
        /// 选定指定的 ListBox 项。
        /// </summary>
        /// <param name="index"></param>
        public void SetSelected(int index)
        {
            ///index 小于零或大于项的数量。
            if (index < 0 || index >= this.Items.Count)
            {
                // Invalid indexes and already-selected items are ignored, and no event is raised.
                return;
            }

            ListBoxItem newItem = this.Items[index];

            ///要选择的新选项已被选中
            if (newItem.Selected)
            {
                return;
            }

            List<ListBoxItem> items = new List<ListBoxItem>();

            items.Add(newItem);

            // Recorded as the selected item before any cascade, in both modes.
            this.selectedItem = newItem;

            ///当列表框被设置为单选的时候，当前项被设置为刚好被选择的项
            if (this.SelectionMode == ListBoxSelectionMode.One)
            {
                ///只有该项是常规项时，才能设置当前项
                if (newItem.Style == ListBoxItemStyle.SubItem)
                {
                    this.currentItem = newItem;
                    ///将当前项滚动到可视区域
                    this.AdjustSelectedItem(this.currentItem);
                }
            }

            newItem.Selected = true;

            if (this.SelectionMode == ListBoxSelectionMode.One)
            {
                // Single mode clears every other row; those deselections are not added to the
                // event list, which holds only the new row.
                for (int i = 0; i < this.Items.Count; i++)
                {
                    if (i != index)
                    {
                        ///取消选中其他项
                        this.Items[i].Selected = false;
                    }
                }
            }
            else
            {
                // Selecting a title in multi mode selects every unselected ordinary item in its
                // group, each added to the event list.
                if (newItem.Style == ListBoxItemStyle.TitleItem)
                {
                    ListBoxItem item;
                    for (int i = index + 1; i < this.Items.Count; i++)
                    {
                        item = this.Items[i];

                        if (item.Style == ListBoxItemStyle.TitleItem)
                        {
                            break;
                        }

                        ///选中索引之后没有被选中的子项
                        if (!item.Selected)
                        {
                            items.Add(item);

                            item.Selected = true;
                        }
                    }
                }
                else
                {
                    ///常规项被选择时，它会引起与其对应的分组项变化
                    ListBoxItem titleItemRelation = this.ItemTitleRelation(newItem);

                    if (titleItemRelation != null)
                    {
                        int tickType = this.TitleItemSelectedState(titleItemRelation);

                        ///分组内的每一项均未被选择
                        if (tickType == 0 && titleItemRelation.Selected)
                        {
                            items.Add(titleItemRelation);

                            ///取消选中该分组项
                            titleItemRelation.Selected = false;
                        }

                        ///分组内的每一项均被选择
                        if (tickType == 1 && !titleItemRelation.Selected)
                        {
                            items.Add(titleItemRelation);

                            ///选定该分组项
                            titleItemRelation.Selected = true;
                        }
                    }
                }
            }

            ///激活选择项改事件的调用
            if (!this.IsInitializing)
            {
                // The event carries only the items changed by this call, in the order they
                // changed.
                this.OnSelectedValueChanged(new ListBoxItemEventArgs(items));
            }
        }

        #endregion

        #region 清除

        /// <summary>
        /// 从 ListBox 中清除所有选定的项。
        /// </summary>
        public void ClearSelected()
        {
            ///保存所有被选中的ListBoxItem对象
            List<ListBoxItem> items = new List<ListBoxItem>();

            ///去掉之前的选中项
            this.selectedItem = null;

            ///如果为单选状态，强制当前项为空
            if (this.SelectionMode == ListBoxSelectionMode.One)
            {
                this.currentItem = null;
            }

            ///选中状态均变为未选中
            foreach (ListBoxItem item in this.Items)
            {
                // Show states are reset too, so no selected row stays drawn as pressed or hovered.
                if (item.Selected)
                {
                    items.Add(item);

                    item.Selected = false;

                    item.ShowState = ShowStates.Normal;
                }
            }

            // No event is raised when nothing was selected.
            if (!this.IsInitializing && items.Count > 0)
            {
                this.OnSelectedValueChanged(new ListBoxItemEventArgs(items));
            }
        }

        /// <summary>
        /// 清空所有数据项。
        /// </summary>
        public void ClearItems()
        {
            // All item references and mouse tracking state are dropped before the collection is
            // cleared, so handlers do not act on removed items.
            this.selectedItem = null;
            this.currentItem = null;
            this.downListBoxItem = null;

            this.spacePressed = false;
            this.MouseLDownLocation = Point.Empty;
            this.oldMouseLocation = Point.Empty;
            this.moveMoseListBoxItem = null;

            this.Items.Clear();
        }

        #endregion // 清除

        #region 查找

        /// <summary>
        /// 查找指定项
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        public int FindString(string s)
        {
            return this.FindString(s, 0);
        }

        /// <summary>
        /// 查找指定项
        /// </summary>
        /// <param name="s"></param>
        /// <param name="startIndex"></param>
        /// <returns></returns>
        public int FindString(string s, int startIndex)
        {
            // Empty or null search text never matches.
            if (string.IsNullOrEmpty(s))
            {
                return -1;
            }

            // A start index outside the list returns -1 instead of wrapping around.
            if (startIndex < 0 || startIndex >= this.Items.Count)
            {
                return -1;
            }

            ///开头是否匹配
            bool ignoreCase = false;
            for (int i = startIndex; i < this.Items.Count; i++)
            {
                // Case-sensitive prefix match under the current culture; title rows are searched
                // as well.
                if (this.Items[i].Text.StartsWith(s, ignoreCase, CultureInfo.CurrentCulture))
                {
                    return i;
                }
            }

            return -1;
        }

        /// <summary>
        /// 查找指定项
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        public int FindStringExact(string s)
        {
            return this.FindStringExact(s, 0);
        }

        /// <summary>
        /// 查找指定项
        /// </summary>
        /// <param name="s"></param>
        /// <param name="startIndex"></param>
        /// <returns></returns>
        public int FindStringExact(string s, int startIndex)
        {
            if (string.IsNullOrEmpty(s))
            {
                return -1;
            }

            if (startIndex < 0 || startIndex >= this.Items.Count)
            {
                return -1;
            }

            // Exact, case-sensitive comparison with the == operator, starting at startIndex
            // without wrapping.
            for (int i = startIndex; i < this.Items.Count; i++)
            {
                ///完全匹配
                if (this.Items[i].Text == s)
                {
                    return i;
                }
            }

            return -1;
        }

        #endregion // 查找

        #region 调整当前项

        /// <summary>
        /// 调整当前项。
        /// </summary>
        /// <param name="newItem"></param>
        private void AdjustSelectedItem(ListBoxItem newItem)
        {
            if (newItem == null)
            {
                return;
            }

            // Items not in the collection are ignored.
            int index = this.Items.IndexOf(newItem);
            if (index < 0)
            {
                return;
            }

            if (index >= this.Items.Count)
            {
                return;
            }

            // Example: with viewPort.Top 1, a row whose top is above 1 scrolls to the top; a row
            // whose bottom is past viewPort.Bottom scrolls to the bottom; otherwise only the row
            // is repainted.
            Rectangle itemRect = newItem.ItemBounds;

            ///roll up
            if (itemRect.Top < this.viewPort.Top)
            {
                this.ScrollItemToTop(index);
                return;
            }
            else if (newItem.ItemBounds.Bottom > this.viewPort.Bottom)
            {
                this.ScrollItemToBottom(index);
                return;
            }

            this.Invalidate("AdjustSelectedItem", newItem.ItemBounds, false);
        }

        #endregion // 调整当前项

        #region 数据处理

        /// <summary>
        /// 数据处理
        /// </summary>
        private void SetItems()
        {
            // Also guards against re-entry, since SetItems sets IsInitializing itself while
            // loading.
            if (this.IsInitializing)
            {
                return;
            }

            if (string.IsNullOrEmpty(this.DisplayMember) || string.IsNullOrEmpty(this.ValueMember) || this.DataSource == null)
            {
                return;
            }

            ///从dataSource里导出DataTable
            DataTable dataTable = Norneto.Windows.Forms.PublicFuntion.GetDataTableFromDataSource(this.DataSource, "");

            // A data source that cannot be turned into a DataTable is reported in a message box
            // and leaves the current items untouched.
            if (dataTable == null)
            {
                MessageBox.Show("未设置数据源 DataSource ！", "错误信息", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            if (string.IsNullOrEmpty(this.DisplayMember) || string.IsNullOrEmpty(this.ValueMember))
            {
                MessageBox.Show("未设置 DisplayMember 和 ValueMember 属性！", "错误信息", MessageBoxButtons.OK, MessageBoxIcon.Error);
                return;
            }

            ///删除操作
            this.ClearItems();

            // The caller's update state is saved so a load inside BeginUpdate or EndInit does not
            // end that update early.
            bool oldIsBeginUpdate = this.IsBeginUpdate;

            this.IsBeginUpdate = true;

            string errorMessage = string.Empty;

            ///进行数据绑定
            this.IsInitializing = true;
            try
            {
                List<ListBoxItem> lbis = new List<ListBoxItem>();

                foreach (DataRow row in dataTable.Rows)
                {
                    // Each row becomes an item from its ValueMember and DisplayMember columns; a
                    // missing column throws and is reported through errorMessage.
                    ListBoxItem lbi = new ListBoxItem(row[this.ValueMember], row[this.DisplayMember]);

                    lbis.Add(lbi);
                }

                ListBoxItem[] tempItems = new ListBoxItem[lbis.Count];
                for (int i = 0; i < lbis.Count; i++)
                {
                    tempItems[i] = lbis[i];
                }

                lbis.Clear();

                // All items are added in one call after all rows have been read.
                this.Items.AddRange(tempItems);
            }
            catch (Exception ex)
            {
                // The error is only recorded here and shown after state is restored, so the
                // message box cannot appear with the control still in loading mode.
                errorMessage = ex.Message;
            }
            finally
            {
                this.IsInitializing = false;

                ///激活无效区域重绘
                this.IsBeginUpdate = oldIsBeginUpdate;

                // One full repaint with layout recompute after the load, unless an outer update is
                // still open.
                if (!this.IsBeginUpdate)
                {
                    this.Invalidate("DataSource--end edit", true);
                }

                if (!string.IsNullOrEmpty(errorMessage))
                {
                    MessageBox.Show(errorMessage, "错误信息", MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        #endregion // 数据处理
        #region 查找相对的TitleItem的信息

        /// <summary>
        /// 获取指定常规ListBoxItem的分组项。
        /// </summary>
        /// <param name="item">常规ListBoxItem</param>
        /// <returns>指定常规ListBoxItem的分组项</returns>
        private ListBoxItem ItemTitleRelation(ListBoxItem item)
        {
            ///分组项本身没有所属的分组项
            if (item.Style == ListBoxItemStyle.TitleItem)
            {
                return null;
            }

            // The nearest title above an ordinary item is its group; an item before any title has
            // no group and yields null.
            int index = this.Items.IndexOf(item);
            if (index < 0)
            {
                return null;
            }

            ///向前查找第一个分组项
            ListBoxItem lbi;
            // Walks upward from the row just above the item until the first title.
            for (int i = index - 1; i >= 0; i--)
            {
                lbi = this.Items[i];

                if (lbi.Style == ListBoxItemStyle.TitleItem)
                {
                    return lbi;
                }
            }

            ///常规项位于第一个分组项的前面
            return null;
        }

        /// <summary>
        /// 获取指定分组项的常规ListBoxItem的状态。
        /// </summary>
        /// <param name="item">分组类型的ListBoxItem</param>
        /// <returns>指定分组项的常规ListBoxItem状态</returns>
        private int TitleItemSelectedState(ListBoxItem item)
        {
            ///结果返回
            ///-1 item在集合中未被找到，或ListBoxItem不具有ListBoxItemStyle.TitleItem类型
            ///0  每个隶属于分组项的常规ListBoxItem都不被选择
            ///1  每个隶属于分组项的常规ListBoxItem都被选择
            ///2  部分隶属于分组项的常规ListBoxItem被选择

            if ((int)item.Style == (int)ListBoxItemStyle.SubItem)
            {
                return -1;
            }

            // A title not in the collection yields -1.
            int index = this.Items.IndexOf(item);
            if (index < 0)
            {
                return -1;
            }

            ListBoxItem lbi;

            int condition1 = 0;
            int condition2 = 0;

            // Counts selected and unselected ordinary items from just after the title up to the
            // next title.
            for (int j = index + 1; j < this.Items.Count; j++)
            {
                lbi = this.Items[j];

                if (lbi.Style == ListBoxItemStyle.TitleItem)
                {
                    break;
                }

                if (lbi.Selected)
                {
                    condition1++;
                }
                else
                {
                    condition2++;
                }
            }

            // Example: three items in a group with two selected gives condition1 2 and condition2
            // 1, so state 2; a title with no items below gives both counts 0 and -1.
            if (condition1 > 0 && condition2 == 0) { return 1; }
            if (condition1 == 0 && condition2 > 0) { return 0; }
            if (condition1 > 0 && condition2 > 0) { return 2; }

            return -1;
        }

        #endregion // 查找相对的TitleItem信息
        #region 选择项改变事件

        /// <summary>
        /// 在ListBoxItem的Selected属性值改变时发生。
        /// </summary>
        [
            Description("在ListBoxItem的Selected属性值改变时发生。"),
            Category("Norneto")
        ]
        public event EventHandler<ListBoxItemEventArgs> SelectedValueChanged
        {
            add
            {
                // Lock-free subscription: the combined delegate is stored only if the field still
                // holds the value read, otherwise the loop retries with the newer value.
                EventHandler<ListBoxItemEventArgs> handler = this.selectedValueChanged;
                EventHandler<ListBoxItemEventArgs> handler2;
                do
                {
                    handler2 = handler;
                    EventHandler<ListBoxItemEventArgs> handler3 = (EventHandler<ListBoxItemEventArgs>)Delegate.Combine(handler2, value);
                    handler = System.Threading.Interlocked.CompareExchange<EventHandler<ListBoxItemEventArgs>>(ref this.selectedValueChanged, handler3, handler2);
                }
                while (handler != handler2);
            }

            remove
            {
                // Removal uses the same compare-and-swap retry as add.
                EventHandler<ListBoxItemEventArgs> handler = this.selectedValueChanged;
                EventHandler<ListBoxItemEventArgs> handler2;
                do
                {
                    handler2 = handler;
                    EventHandler<ListBoxItemEventArgs> handler3 = (EventHandler<ListBoxItemEventArgs>)Delegate.Remove(handler2, value);
                    handler = System.Threading.Interlocked.CompareExchange<EventHandler<ListBoxItemEventArgs>>(ref this.selectedValueChanged, handler3, handler2);
                }
                while (handler != handler2);
            }
        }

        /// <summary>
        /// 激活选择项改事件的调用。
        /// </summary>
        /// <param name="e"></param>
        private void OnSelectedValueChanged(ListBoxItemEventArgs e)
        {
            // CompareExchange with null for both values reads the field atomically; the local copy
            // cannot become null between the check and the call.
            EventHandler<ListBoxItemEventArgs> handler = System.Threading.Interlocked.CompareExchange(ref this.selectedValueChanged, null, null);
            if (handler != null)
            {
                handler(this, e);
            }
        }

        #endregion // 选择项改变事件

        #region 滚动条

        /// <summary>
        /// 垂直滚动条。
        /// </summary>
        [
            Browsable(false),
            Category("Norneto"),
            Description("垂直滚动条。")
        ]
        public Norneto.Windows.Forms.VScrollBarEngine VScrollBar
        {
            get
            {
                return this.vScrollBar;
            }
            // Only code in this assembly can replace the engine; the constructor sets it once.
            internal set
            {
                this.vScrollBar = value;
            }
        }

        /// <summary>
        /// 获取可视区域内第一项和最后一项的索引。
        /// </summary>
        /// <param name="minIndex">第一项的索引</param>
        /// <param name="maxIndex">最后一项的索引</param>
        /// <returns>如果两个索引都有效，则为 true</returns>
        private bool GetViewPortIndex(ref int minIndex, ref int maxIndex)
        {
            // Both indexes start at -1 so every early exit reports nothing visible.
            minIndex = maxIndex = -1;

            if (this.Items.Count == 0)
            {
                return false;
            }

            if (this.VScrollBar.Visible)
            {
                // The top probe is one pixel inside viewPort because item top edges are excluded
                // by IndexFromPoint.
                minIndex = this.IndexFromPoint(this.viewPort.Left, this.viewPort.Top + 1);
                maxIndex = this.IndexFromPoint(this.viewPort.Left, this.viewPort.Bottom);

                ///可视区域的底部超出最后一项时，最后一项为可视区域内的最后一项
                if (minIndex >= 0 && maxIndex == -1)
                {
                    int lastIndex = this.Items.Count - 1;
                    if (lastIndex >= 0)
                    {
                        if (this.viewPort.Bottom > this.Items[lastIndex].ItemBounds.Bottom)
                        {
                            maxIndex = lastIndex;
                        }
                    }
                }
            }
            else
            {
                // Without a scroll bar every item is treated as visible, and PaintControl's clip
                // test filters them.
                minIndex = 0;
                maxIndex = this.Items.Count - 1;
            }

            // False if either end could not be found, in which case PaintControl draws no items.
            return minIndex >= 0 && maxIndex >= 0;
        }

        #endregion // 滚动条
        #region 下面的3组方法不需要实现

        /// <summary>
        /// 索引越界时应使用此方法返回 System.Drawing.Rectangle.Empty。
        /// </summary>
        /// <param name="index">选项的索引</param>
        /// <returns>项目在其中绘制的 System.Drawing.Rectangle</returns>
        public Rectangle GetItemRectangle(int index)
        {
            // Returns the stored layout rectangle, or Rectangle.Empty for an invalid index.
            if (index >= 0 && index < this.Items.Count)
            {
                return this.Items[index].ItemBounds;
            }

            return Rectangle.Empty;
        }

        /// <summary>
        /// 确定指定的项是否处于选中状态
        /// </summary>
        /// <param name="index">需要确定是否选中的选项的索引</param>
        /// <returns>如果指定的项处于选中状态，则为 true；否则为 false</returns>
        public bool GetSelected(int index)
        {
            // An invalid index reads as not selected rather than throwing.
            if (index >= 0 && index < this.Items.Count)
            {
                return this.Items[index].Selected;
            }

            return false;
        }

        /// <summary>
        /// 返回位于指定坐标的项。
        /// </summary>
        /// <param name="x">搜索项的横坐标</param>
        /// <param name="y">搜索项的纵坐标</param>
        /// <returns>位于指定坐标的项，未找到时为 null</returns>
        public ListBoxItem ItemFromPoint(int x, int y)
        {
            return this.ItemFromPoint(new Point(x, y));
        }

        /// <summary>
        /// 返回位于指定坐标的项。
        /// </summary>
        /// <param name="p">搜索项的坐标</param>
        /// <returns>位于指定坐标的项，未找到时为 null</returns>
        public ListBoxItem ItemFromPoint(Point p)
        {
            // -1 from the hit test becomes null.
            int index = this.IndexFromPoint(p);
            if (index >= 0)
            {
                return this.Items[index];
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// 返回位于指定点 (x, y) 的项的索引。
        /// </summary>
        /// <param name="x">搜索项的横坐标</param>
        /// <param name="y">搜索项的纵坐标</param>
        /// <returns>项的从零开始的索引</returns>
        public int IndexFromPoint(int x, int y)
        {
            return this.IndexFromPoint(new Point(x, y));
        }

        /// <summary>
        /// 返回位于指定坐标的项的索引。
        /// </summary>
        /// <param name="p">搜索项的坐标</param>
        /// <returns>位于指定坐标的项的从零开始的索引
        /// <para>如果该坐标不在任何项中，则为 -1。</para></returns>
        public int IndexFromPoint(Point p)
        {
            ///是否在x范围之外
            if (p.X < this.viewPort.Left || p.X > this.viewPort.Right)
            {
                return -1;
            }

            ///搜索项的y坐标
            int y = p.Y;

            ///y坐标值小于0一定没有值
            if (y < 0)
            {
                return -1;
            }

            int count = this.Items.Count;

            ///没有项时无需搜索
            if (count == 0)
            {
                return -1;
            }

            ListBoxItem lbi, lbiC, lbiL;

            // Binary search over item rectangles, which relies on CalculateNcc having stacked them
            // in ascending y order; an item contains y when Top < y <= Bottom.
            int lower = 0;
            int upper = count - 1;
            int middle = 0;

            ///二分查找
            while (true)
            {
                // Example with three 40-pixel items at 0, 40 and 80: y = 60 returns index 1 on the
                // first pass; y = 40 returns 0 and y = 0 returns -1, since top edges are excluded.
                middle = (lower + upper) / 2;

                lbi = this.Items[lower];
                lbiC = this.Items[middle];
                lbiL = this.Items[upper];

                ///条件1：搜索到的值比中间项的上边界大
                if (y > lbiC.ItemBounds.Top)
                {
                    ///且小于或等于中间项的下边界
                    if (y <= lbiC.ItemBounds.Top + lbiC.ItemBounds.Height)
                    {
                        return middle;
                    }
                }

                // A single remaining item that did not match means no hit.
                if (upper == lower)
                {
                    break;
                }

                ///只剩两项时直接判断
                if (upper - lower == 1)
                {
                    ///条件2：搜索到的值位于上界项内
                    if (y > lbiL.ItemBounds.Top)
                    {
                        if (y <= lbiL.ItemBounds.Top + lbiL.ItemBounds.Height)
                        {
                            return upper;
                        }
                    }

                    ///首部项之上
                    if (y <= lbi.ItemBounds.Top)
                    {
                        // y at or above the lower item's top is not inside any remaining item.
                        break;
                    }

                    ///条件3：搜索到的值比下界项的下边界要大
                    if (y > lbi.ItemBounds.Top + lbi.ItemBounds.Height)
                    {
                        // y past the lower item's bottom falls in a gap or beyond the list, so
                        // there is no hit.
                        break;
                    }

                    return lower;
                }

                ///依据查询到的点y的坐标进行边界设置
                if (y <= lbiC.ItemBounds.Top)
                {
                    // y at or above the middle item's top: search the upper half of the list,
                    // keeping middle as the new upper bound.
                    upper = middle;
                }
                ///中间项的下边界
                if (y > lbiC.ItemBounds.Top + lbiC.ItemBounds.Height)
                {
                    // y below the middle item's bottom: search further down; each step leaves the
                    // two bounds at least adjacent, so the loop ends.
                    lower = middle;
                }
            }

            ///未找到
            return -1;
        }

        #endregion // 下面的3组方法不需要实现
        #region 公共方法

        /// <summary>
        /// 将 ListBox 的内容滚动到指定项，以使其显示在可视区域的最上面。
        /// </summary>
        /// <param name="index">要显示在可视区域的最上面的项的索引。</param>
        public void ScrollItemToTop(int index)
        {
            ///当列表项被清空或未初始化时
            if (this.Items.Count == 0)
            {
                // With no items there is nothing to scroll to.
                return;
            }

            int minIndex = 0;
            int maxIndex = this.Items.Count - 1;

            // Indexes are clamped into 0 to Count - 1 instead of being rejected.
            if (index < minIndex)
            {
                index = minIndex;
            }

            if (index > maxIndex)
            {
                index = maxIndex;
            }

            ///操作第一项
            if (index == minIndex)
            {
                // The first item maps to scroll value 0 and the last to the scroll maximum; any
                // other index uses its item's top as the value.
                this.VScrollBar.Value = 0;
                return;
            }

            ///操作最后项
            if (index == maxIndex)
            {
                this.VScrollBar.Value = this.VScrollBar.Maximum;
                return;
            }

            ///其余情况
            this.VScrollBar.Value = this.Items[index].ItemBounds.Top;
        }

        /// <summary>
        /// 将 ListBox 的内容滚动到指定项，以使其显示在可视区域的最下面。
        /// </summary>
        /// <param name="index">要显示在可视区域的最下面的项的索引。</param>
        public void ScrollItemToBottom(int index)
        {
            ///当列表项被清空或未初始化时
            if (this.Items.Count == 0)
            {
                // Same clamping and first and last cases as ScrollItemToTop.
                return;
            }

            int minIndex = 0;
            int maxIndex = this.Items.Count - 1;

            if (index < minIndex)
            {
                index = minIndex;
            }

            if (index > maxIndex)
            {
                index = maxIndex;
            }

            ///操作第一项
            if (index == minIndex)
            {
                this.VScrollBar.Value = 0;
                return;
            }

            ///操作最后项
            if (index == maxIndex)
            {
                this.VScrollBar.Value = this.VScrollBar.Maximum;
                return;
            }

            Rectangle itemRectangle = this.Items[index].ItemBounds;

            ///viewPort.Height - itemRectangle.Height为除去当前项外可视区域剩余的高度
            int value = itemRectangle.Top - (this.viewPort.Height - itemRectangle.Height);

            ///置于最底部的参考点
            value--;

            // The value is passed to the scroll bar engine as computed.
            this.VScrollBar.Value = value;
        }

        #endregion
    }
}

/*
 * Represents one entry of the namespace's ListBox. It keeps a Value and an optional DisplayValue,
 * derives the shown Text from them, and stores its layout rectangle. Changing Value or
 * DisplayValue runs SetDisplayValue, which formats through the owner's FormatString when there is
 * an owner. The Text, Style, Selected, Height and ShowState setters act only on a real change, and
 * then ask the owner to invalidate. They pass a tag and, for some, the item's on-screen rectangle
 * and a layout flag. ItemBounds converts the stored rectangle to view coordinates using the
 * owner's vertical scroll bar.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 提供对ListBoxItem的相关操作。
    /// </summary>
    public class ListBoxItem : IDisposable
    {
        private ListBoxItemStyle _Style;
        private Object _Value;
        private Object _DisplayValue;
        private String _Text;
        private Boolean _Selected;
        private Int32 _Height;
        /// <summary>
        /// Held in unscrolled content coordinates, written through SetRectangle; ItemBounds gives
        /// the scrolled position.
        /// </summary>
        internal Rectangle _Bounds;
        private ShowStates _ShowState;
        private ListBox _Owner;
        private String _ClassName;
        private Object _Tag;

        [Browsable(false), Description("获取或设置相关联的 ListBox 控件。"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ListBox Owner
        {
            get { return _Owner; }
            set { _Owner = value; }
        }
        /// <summary>
        /// 获取或设置ListBoxItem的类型。
        /// </summary>
        [Description("ListBoxItem的类型。"), Category("Norneto"), DefaultValue(ListBoxItemStyle.SubItem)]
        public ListBoxItemStyle Style
        {
            get { return _Style; }
            set
            {
                if (_Style != value)
                {
                    _Style = value;
                    if (Owner != null)
                    {
                        // With Height 0 the style picks the item's height, so the layout is
                        // recomputed then; otherwise only a repaint is needed.
                        Owner.Invalidate(StringConvert.Data17, ItemBounds, _Height == 0);
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置ListBoxItem的实际值。
        /// </summary>
        [Description("获取或设置ListBoxItem的实际值。"), DefaultValue(null), TypeConverter(typeof(StringConverter)), Category("Norneto")]
        public Object Value
        {
            get { return _Value; }
            set
            {
                // On Object this compares references, so assigning a new boxed value equal to the
                // old one still counts as a change and recomputes Text.
                if (_Value != value)
                {
                    _Value = value;
                    // Text is recomputed here, and the Text setter repaints the item only if the
                    // resulting string differs.
                    SetDisplayValue();
                }
            }
        }
        /// <summary>
        /// 获取或设置ListBoxItem的显示值。若该值为空，则返回Value值。
        /// </summary>
        [Description("获取或设置ListBoxItem的显示值。若该值为空，则返回Value值。"), TypeConverter(typeof(StringConverter)), Category("Norneto"), DefaultValue(null)]
        public object DisplayValue
        {
            get
            {
                // Whether _DisplayValue counts as empty is decided by PublicFuntion.IsNullValue;
                // when it does, Value is shown instead.
                if (PublicFuntion.IsNullValue(_DisplayValue) == false)
                {
                    return _DisplayValue;
                }
                else
                {
                    return _Value;
                }
            }
            set
            {
                if (_DisplayValue != value)
                {
                    _DisplayValue = value;
                    SetDisplayValue();
                }
            }
        }
        /// <summary>
        /// 获取ListBoxItem的显示文本(即属性值DisplayValue的文本表现形式，若ListBox设置了FormatString属性，将对属性值DisplayValue进行相关格式化处理)。
        /// </summary>
        [Description("获取ListBoxItem的显示文本(即属性值DisplayValue的文本表现形式，若ListBox设置了FormatString属性，将对属性值DisplayValue进行相关格式化处理)。"), Category("Norneto"), DefaultValue("")]
        public String Text
        {
            get { return _Text; }
            // Only SetDisplayValue inside the assembly sets Text. A change repaints just this
            // item's on-screen rectangle with the layout flag false.
            internal set
            {
                if (_Text != value)
                {
                    _Text = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate(StringConvert.Data17, ItemBounds, false);
                    }
                }
            }
        }
        /// <summary>
        /// 获取ListBoxItem是否被选定。
        /// </summary>
        [Browsable(false), Description("获取ListBoxItem是否被选定。"), Category("Norneto"), EditorBrowsable(EditorBrowsableState.Never), DefaultValue(false)]
        public Boolean Selected
        {
            get { return _Selected; }
            internal set
            {
                if (_Selected != value)
                {
                    _Selected = value;
                    if (Owner != null)
                    {
                        // Uses the two-argument Invalidate overload, without the item's rectangle.
                        Owner.Invalidate(StringConvert.Data18, false);
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置包含有关ListBoxItem补充数据的对象。
        /// </summary>
        [Description("获取或设置包含有关ListBoxItem补充数据的对象。"), Category("Norneto"), DefaultValue("")]
        public String ClassName
        {
            get { return _ClassName; }
            set { _ClassName = value; }
        }
        /// <summary>
        /// 获取或设置包含有关ListBoxItem补充数据的对象。
        /// </summary>
        [Description("获取或设置包含有关ListBoxItem补充数据的对象。"), TypeConverter(typeof(StringConverter)), DefaultValue(null), Category("Norneto")]
        public Object Tag
        {
            get { return _Tag; }
            set { _Tag = value; }
        }
        /// <summary>
        /// 获取或设置Item的高度。默认值为0，表示其高度取自ListBox的TitleHeight或ItemHeight属性值。
        /// </summary>
        [Description("获取或设置Item的高度。默认值为0，表示其高度取自ListBox的TitleHeight或ItemHeight属性值。"), DefaultValue(0), Category("Norneto")]
        public Int32 Height
        {
            get { return _Height; }
            set
            {
                // Negative heights are clamped, so setting -5 stores 0, the value that makes the
                // owner's TitleHeight or ItemHeight apply.
                if (value <= 0)
                {
                    value = 0;
                }

                if (_Height != value)
                {
                    _Height = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate(StringConvert.Data19, true);
                    }
                }
            }
        }
        [DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState
        {
            get { return _ShowState; }
            set
            {
                if (_ShowState != value)
                {
                    _ShowState = value;
                    if (Owner != null)
                    {
                        // In single-selection mode a selected item moving to Hover or Pressed
                        // still stores the new state, but skips the cursor change and repaint, so
                        // it keeps its selected look.
                        if (Owner.SelectionMode == ListBoxSelectionMode.One)
                        {
                            if (Selected && (value == ShowStates.Hover || value == ShowStates.Pressed))
                            {
                                return;
                            }
                        }
                        // The hand-style argument is true only for Hover and Pressed; other states
                        // pass false.
                        Owner.AdjustCursor(value == ShowStates.Hover || value == ShowStates.Pressed);
                        Owner.Invalidate(StringConvert.Data20, ItemBounds, false);
                    }
                }
            }
        }
        /// <summary>
        /// 初始化 ListBoxItem 类的新实例。
        /// </summary>
        [Description("初始化 ListBoxItem 类的新实例。")]
        public ListBoxItem()
        {
            // SetDisplayValue does not run here, so Text stays null and Style keeps the enum's
            // zero value until properties are set.
            _Bounds = Rectangle.Empty;
        }
        public ListBoxItem(Object value)
            : this(ListBoxItemStyle.SubItem, value, null)
        {

        }
        public ListBoxItem(Object value, Object displayValue)
            : this(ListBoxItemStyle.SubItem, value, displayValue)
        {

        }
        public ListBoxItem(ListBoxItemStyle style, Object value)
            : this(style, value, null)
        {

        }
        public ListBoxItem(ListBoxItemStyle style, Object value, Object displayValue)
        {
            _Bounds = Rectangle.Empty;
            _Style = style;
            _Value = value;
            _DisplayValue = displayValue;
            // Owner is still null at this point, so Text is the plain DisplayValue.ToString() with
            // no FormatString applied; the Owner setter does not recompute it.
            SetDisplayValue();
        }
        internal Rectangle ItemBounds
        {
            get
            {
                if (Owner != null)
                {
                    // Rectangle is a struct, so this changes a copy and _Bounds keeps its content
                    // position; for example, Y 120 with a scroll value of 50 gives 70.
                    Rectangle rtl = _Bounds;
                    rtl.Y -= Owner.VScrollBar.Value;
                    return rtl;
                }
                else
                {
                    return _Bounds;
                }
            }
        }
        /// <summary>
        /// Stores the new rectangle without invalidating the owner.
        /// </summary>
        internal void SetRectangle(Rectangle value)
        {
            if (_Bounds != value)
            {
                _Bounds = value;
            }
        }
        #region IDisposable 成员

        /// <summary>
        /// Standard dispose pattern; Dispose(bool) does nothing here, so subclasses override it to
        /// release their own resources.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        protected virtual void Dispose(Boolean disposing)
        {
        }

        #endregion
        public override string ToString()
        {
            // The prefix is chosen by Style, then the item's Text is added and the string closes
            // with a brace.
            String str = Style == ListBoxItemStyle.TitleItem ? Str.str7 : Str.str8;
            return str + Str.str9 + this.Text + "}";
        }
        /// <summary>
        /// Checks run in order: an empty display value gives an empty Text, and no owner gives
        /// plain ToString. A missing FormatString, or a string or Boolean value, also gives plain
        /// ToString. A DateTime or a number is formatted with the owner's format. For example,
        /// FormatString "0.00" and DisplayValue 3.14159 give "{0:0.00}", producing "3.14".
        /// </summary>
        internal void SetDisplayValue()
        {
            if (PublicFuntion.IsNullValue(this.DisplayValue))
            {
                this.Text = String.Empty;
                return;
            }
            if (Owner == null)
            {
                this.Text = this.DisplayValue.ToString();
                return;
            }
            if (String.IsNullOrEmpty(Owner.FormatString) || this.DisplayValue is String || this.DisplayValue is string || this.DisplayValue is Boolean)
            {
                this.Text = this.DisplayValue.ToString();
                return;
            }
            if (this.DisplayValue is DateTime)
            {
                this.Text = String.Format("{0:" + Owner.FormatString + "}", this.DisplayValue);
                return;
            }
            if (PublicFuntion.IsNumber(this.DisplayValue))
            {
                this.Text = String.Format("{0:" + Owner.FormatString + "}", this.DisplayValue);
                return;
            }
            // Any other type, such as a Guid, throws while the owner has a FormatString; with an
            // empty FormatString it would have returned above.
            throw new Exception(Str.str10);
        }
    }
}

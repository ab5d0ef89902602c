/*
 * Holds the item colors of a list for four states: normal, hover, pressed and selected. Each state
 * is one object bound to the ListBox passed to its constructor. Most color properties keep their
 * value in a private field and, when the value really changes, invalidate the owner. The normal
 * BackColor and both BackColorScrollBar properties store nothing: they read and write straight
 * through to the owner or its VScrollBar. Every setter dereferences Owner, so an owner must be in
 * place before any property is assigned.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示一般状态显示效果类
    /// </summary>
    public class ListBoxItemSkinNormal
    {
        #region Fields

        /// <summary>
        /// Stored only here. The constructor seeds it with Gainsboro to match the DefaultValue on
        /// BackColorCurrentItem, and the two must change together or the designer will treat the
        /// wrong color as the default.
        /// </summary>
        private Color _BackColorCurrentItem;

        private Color _ForeColorItem;

        /// <summary>
        /// The owner is not null-checked, yet every setter and the forwarding getters dereference
        /// it, so a null owner throws on first use.
        /// </summary>
        private ListBox _Owner;

        private Color _BorderColor;

        private Color _SplitLineColor;

        private Color _ForeColorTitle;

        private Color _BorderColorTick;

        #endregion

        #region Properties
        /// <summary>
        /// 内部的拥有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ListBox Owner
        {
            get { return _Owner; }
            // Reassigning the owner invalidates neither list. Stored colors stay as they are,
            // while the forwarding properties start reading the new owner.
            set { _Owner = value; }
        }

        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "White")]
        [Category("Norneto")]
        [Description("获取或设置控件的背景色。")]
        public Color BackColor
        {
            // There is no backing field, so the getter reflects changes made directly on the
            // owner. The White DefaultValue only matches reality if the owner starts out white.
            get { return Owner.BackColor; }
            set
            {
                // The comparison avoids writing an unchanged color back to the owner.
                if (Owner.BackColor != value)
                {
                    Owner.BackColor = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBox当前项的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "Gainsboro")]
        [Description("获取或设置ListBox当前项的背景色。")]
        [Category("Norneto")]
        public Color BackColorCurrentItem
        {
            get { return _BackColorCurrentItem; }
            set
            {
                // For Color, Equals and != give the same answer. Both compare the ARGB value
                // together with the name state, so Color.Red and Color.FromArgb(255, 0, 0) count
                // as different, and assigning one over the other still invalidates.
                if (!_BackColorCurrentItem.Equals(value))
                {
                    _BackColorCurrentItem = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置ListBoxItem的前景色。")]
        [DefaultValue(typeof(Color), "ControlText")]
        public Color ForeColorItem
        {
            get { return _ForeColorItem; }
            set
            {
                if (_ForeColorItem != value)
                {
                    _ForeColorItem = value;
                    // Unlike the other stored colors, this one is copied to Owner.ForeColor
                    // instead of invalidating. The copy runs one way only: if the owner's
                    // ForeColor is later changed directly, this getter still returns the old field
                    // value.
                    if (Owner.ForeColor != value) Owner.ForeColor = value;
                }
            }
        }

        /// <summary>
        /// 获取或设置控件外边框的颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件外边框的颜色。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color BorderColor
        {
            get { return _BorderColor; }
            set
            {
                if (_BorderColor != value)
                {
                    _BorderColor = value;
                    // This follows the same store-then-invalidate pattern as BackColorCurrentItem.
                    // An equal value falls through with no redraw.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBoxItem线的颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkGray")]
        [Description("获取或设置ListBoxItem分割线颜色。")]
        [Category("Norneto")]
        public Color SplitLineColor
        {
            get { return _SplitLineColor; }
            set
            {
                if (!_SplitLineColor.Equals(value))
                {
                    _SplitLineColor = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置Title栏的前景颜色。
        /// </summary>
        [Description("获取或设置Title栏的前景颜色。")]
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Category("Norneto")]
        public Color ForeColorTitle
        {
            get { return _ForeColorTitle; }
            set
            {
                if (!_ForeColorTitle.Equals(value))
                {
                    _ForeColorTitle = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 多选时复选框的边框颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkGray")]
        [Category("Norneto")]
        [Description("获取或设置多选时复选框的边框颜色。")]
        public Color BorderColorTick
        {
            get { return _BorderColorTick; }
            set
            {
                if (_BorderColorTick != value)
                {
                    _BorderColorTick = value;
                    // This value belongs to the normal skin only. The selected skin keeps its own
                    // BorderColorTick, so setting one leaves the other unchanged.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置滚动条的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置滚动条的背景色。")]
        [DefaultValue(typeof(Color), "80, 105, 105, 105")]
        public Color BackColorScrollBar
        {
            // Forwards to the owner's VScrollBar.BackColor, which must therefore exist. The
            // DefaultValue string parses as alpha 80 over RGB 105, 105, 105. The real starting
            // color is whatever the scrollbar already has, since the constructor never sets it.
            get { return Owner.VScrollBar.BackColor; }
            set
            {
                if (Owner.VScrollBar.BackColor != value)
                {
                    Owner.VScrollBar.BackColor = value;
                }
            }
        }

        #endregion

        /// <summary>
        /// 构造方法
        /// </summary>
        /// <param name="owner">Listbox</param>
        public ListBoxItemSkinNormal(ListBox owner)
        {
            // 默认属性值
            _BackColorCurrentItem = Color.Gainsboro;
            // Fields are assigned directly rather than through the properties. The setters
            // dereference Owner, which is still null at this point, and going through them would
            // also cause needless invalidates.
            _ForeColorItem = SystemColors.ControlText;
            _BorderColor = Color.DarkGray;
            _SplitLineColor = Color.DarkGray;
            _ForeColorTitle = Color.DarkCyan;
            _BorderColorTick = Color.DarkGray;

            // 设置拥有者
            Owner = owner;
        }

        public override string ToString()
        {
            // Returns fixed descriptive text that is the same for every instance and contains none
            // of the colors.
            return "皮肤普通状态（非鼠标经过和按下）.";
        }
    }

    /// <summary>
    /// 鼠标停放时状态效果类
    /// </summary>
    public class ListBoxItemSkinHover
    {
        #region Fields
        /// <summary>
        /// Seeded with AntiqueWhite to match the DefaultValue on BackColorItem.
        /// </summary>
        private Color _BackColorItem;

        private Color _ForeColorItem;

        private ListBox _Owner;

        #endregion

        #region Properties
        /// <summary>
        /// 内部的拥有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ListBox Owner
        {
            get { return _Owner; }
            set { _Owner = value; }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置ListBoxItem的背景色。")]
        [DefaultValue(typeof(Color), "AntiqueWhite")]
        public Color BackColorItem
        {
            get { return _BackColorItem; }
            set
            {
                if (_BackColorItem != value)
                {
                    _BackColorItem = value;
                    // If the value is unchanged, nothing is stored and no redraw is requested.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "ControlText")]
        [Category("Norneto")]
        [Description("获取或设置ListBoxItem的前景色。")]
        public Color ForeColorItem
        {
            get { return _ForeColorItem; }
            set
            {
                if (_ForeColorItem != value)
                {
                    _ForeColorItem = value;
                    // Unlike the normal skin's ForeColorItem, this one only invalidates and never
                    // touches Owner.ForeColor.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置滚动条的背景色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "120, 105, 105, 105")]
        [Description("获取或设置滚动条的背景色。")]
        public Color BackColorScrollBar
        {
            // Forwards to VScrollBar.BackColorHover, a different property from the one the normal
            // skin forwards to, so the normal and hover scrollbar colors are set independently.
            get { return Owner.VScrollBar.BackColorHover; }
            set
            {
                if (Owner.VScrollBar.BackColorHover != value)
                {
                    Owner.VScrollBar.BackColorHover = value;
                }
            }
        }
        #endregion
        /// <summary>
        /// 构造方法
        /// </summary>
        /// <param name="owner">Listbox</param>
        public ListBoxItemSkinHover(ListBox owner)
        {
            // 默认属性值
            _BackColorItem = Color.AntiqueWhite;
            // As in the normal skin, the fields bypass the setters and Owner is assigned last, so
            // construction never dereferences a null owner.
            _ForeColorItem = SystemColors.ControlText;

            // 设置拥有者
            Owner = owner;
        }

        public override string ToString()
        {
            return "鼠标停放时状态效果.";
        }
    }

    /// <summary>
    /// 鼠标按下时状态效果类
    /// </summary>
    public class ListBoxItemSkinPressed
    {
        #region Fields

        /// <summary>
        /// Seeded with Bisque by the constructor. Keep it in step with the DefaultValue on
        /// BackColorItem.
        /// </summary>
        private Color _BackColorItem;

        private Color _ForeColorItem;

        private ListBox _Owner;

        #endregion

        #region Properties
        /// <summary>
        /// 内部的拥有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ListBox Owner
        {
            get { return _Owner; }
            set { _Owner = value; }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的背景色。
        /// </summary>
        [DefaultValue(typeof(Color), "Bisque")]
        [Description("获取或设置ListBoxItem的背景色。")]
        [Category("Norneto")]
        public Color BackColorItem
        {
            get { return _BackColorItem; }
            set
            {
                if (_BackColorItem != value)
                {
                    _BackColorItem = value;
                    // The color is stored before the owner is invalidated, and an unchanged value
                    // skips both steps.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的前景色。
        /// </summary>
        [Description("获取或设置ListBoxItem的前景色。")]
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Category("Norneto")]
        public Color ForeColorItem
        {
            get { return _ForeColorItem; }
            set
            {
                if (_ForeColorItem != value)
                {
                    _ForeColorItem = value;
                    Owner.Invalidate();
                }
            }
        }

        #endregion

        /// <summary>
        /// listbox 鼠标按下时状态效果
        /// </summary>
        /// <param name="owner">Listbox</param>
        public ListBoxItemSkinPressed(ListBox owner)
        {
            // 默认属性值
            _BackColorItem = Color.Bisque;
            // DarkCyan matches this class's ForeColorItem DefaultValue, unlike the ControlText
            // default used by the normal and hover skins.
            _ForeColorItem = Color.DarkCyan;

            // 设置拥有者
            Owner = owner;
        }

        public override string ToString()
        {
            return "鼠标按下时状态效果.";
        }
    }
    /// <summary>
    /// 表示选中状态的效果
    /// </summary>
    public class ListBoxItemSkinSelected
    {
        #region Fields

        private Color _ForeColorItem;

        /// <summary>
        /// Color of the selection mark, which the property description ties to single-select mode.
        /// </summary>
        private Color _ForeColorFlag;
        /// <summary>
        /// The three Tick fields color the multi-select checkbox when its item is selected. The
        /// normal skin holds its own tick border color separately.
        /// </summary>
        private Color _BackColorTick;

        private Color _ForeColorTick;

        private Color _BorderColorTick;

        private ListBox _Owner;

        #endregion

        #region Properties

        /// <summary>
        /// 内部的拥有者
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public ListBox Owner
        {
            get { return _Owner; }
            set { _Owner = value; }
        }

        /// <summary>
        /// 获取或设置ListBoxItem的前景色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Category("Norneto")]
        [Description("获取或设置ListBoxItem的前景色。")]
        public Color ForeColorItem
        {
            get { return _ForeColorItem; }
            set
            {
                if (_ForeColorItem != value)
                {
                    _ForeColorItem = value;
                    // Every setter in this class uses the same rule: store the value and
                    // invalidate only when it differs from the current one.
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置ListBox中Selected中标记的颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置ListBox单选时选定标记的颜色。")]
        [DefaultValue(typeof(Color), "DeepPink")]
        public Color ForeColorFlag
        {
            get { return _ForeColorFlag; }
            set
            {
                if (_ForeColorFlag != value)
                {
                    _ForeColorFlag = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置多选时复选框的背景颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Category("Norneto")]
        [Description("获取或设置ListBox多选时复选框的背景色。")]
        public Color BackColorTick
        {
            get { return _BackColorTick; }
            set
            {
                if (_BackColorTick != value)
                {
                    _BackColorTick = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 获取或设置多选时的复选框的前景色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "White")]
        [Description("获取或设置多选时的复选框的前景色。")]
        public Color ForeColorTick
        {
            get { return _ForeColorTick; }
            set
            {
                if (_ForeColorTick != value)
                {
                    _ForeColorTick = value;
                    Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 多选时复选框的边框颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DarkCyan")]
        [Category("Norneto")]
        [Description("获取或设置多选时复选框的边框颜色。")]
        public Color BorderColorTick
        {
            get { return _BorderColorTick; }
            set
            {
                if (_BorderColorTick != value)
                {
                    _BorderColorTick = value;
                    Owner.Invalidate();
                }
            }
        }
        #endregion

        /// <summary>
        /// 构造方法
        /// </summary>
        /// <param name="owner">Listbox</param>
        public ListBoxItemSkinSelected(ListBox owner)
        {
            // All five fields are seeded to match their DefaultValue attributes before Owner is
            // set. Changing one side without the other makes the designer's reset and
            // serialization disagree with the real start value.
            _ForeColorItem = Color.DarkCyan;
            _ForeColorFlag = Color.DeepPink;
            _BackColorTick = Color.DarkCyan;
            _ForeColorTick = Color.White;
            _BorderColorTick = Color.DarkCyan;

            // 设置拥有者
            Owner = owner;
        }

        public override string ToString()
        {
            // Like the other skins, this returns fixed text describing the state rather than any
            // color.
            return "ListBox选中状态.";
        }
    }
}

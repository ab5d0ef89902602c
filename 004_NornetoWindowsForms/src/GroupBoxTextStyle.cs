/*
 * Holds the style settings for a GroupBox's caption text: back and fore colors, placement, corner
 * radius and rounded corners, location and size. Each setter stores a value only when it differs
 * from the current one. Most setters then call the owning GroupBox's Refresh("Text", true) so the
 * caption is redrawn. ForeColor is different: it copies the color into the owner's ForeColor
 * instead of refreshing. Every instance is bound to its owner through the constructor or the Owner
 * property.
 */
using System;
using System.Security.Permissions;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 文本样式。
    /// </summary>
    public class GroupBoxTextStyle
    {
        /// <summary>
        /// The field initializers must match the DefaultValue attributes on their properties. The
        /// designer compares a value against DefaultValue to decide whether to serialize it or
        /// offer a reset, so the two must change together.
        /// </summary>
        private Color _backColor = Color.Transparent;
        private Color _foreColor = SystemColors.ControlText;
        private GroupBoxTextLayoutStyle _layoutStyle = GroupBoxTextLayoutStyle.Lelf;
        private int _borderRadius = 4;
        private BorderCornerMode _BorderCornerMode = BorderCornerMode.All;
        private Point _location = Point.Empty;
        private Size _size = new Size(100, 23);

        /// <summary>
        /// Owner is the object the setters refresh. Only the Location and Size setters check it for
        /// null.
        /// </summary>
        private GroupBox _owner;

        /// <summary>
        /// 获取或设置字符串的拥有者。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public GroupBox Owner
        {
            get { return _owner; }
            set { _owner = value; }
        }

        /// <summary>
        /// 获取或设置文本背景色。
        /// </summary>
        [Description("获取或设置文本背景色。")]
        [DefaultValue(typeof(Color), "Transparent"), Category("Norneto")]
        public Color BackColor
        {
            get { return _backColor; }
            set
            {
                // The equality check skips the refresh when the same color is assigned again. This
                // also holds when a form's designer code reassigns the default.
                if (!_backColor.Equals(value))
                {
                    _backColor = value;
                    this.Owner.Refresh("Text", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置文本的前景色。
        /// </summary>
        [Description("获取或设置文本的前景色。")]
        [DefaultValue(typeof(Color), "ControlText"), Category("Norneto")]
        public Color ForeColor
        {
            get { return _foreColor; }
            set
            {
                // No Refresh call here: the color is pushed into the owner's ForeColor instead.
                // The comparison with the owner's value means the owner's ForeColor is assigned
                // only when it actually differs.
                if (_foreColor != value)
                {
                    _foreColor = value;
                    if (this.Owner.ForeColor != value)
                    {
                        this.Owner.ForeColor = value;
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置文本的放置方式。
        /// </summary>
        [Description("获取或设置文本的放置方式。")]
        [DefaultValue(GroupBoxTextLayoutStyle.Lelf), Category("Norneto")]
        public GroupBoxTextLayoutStyle LayoutStyle
        {
            get { return _layoutStyle; }
            set
            {
                if (_layoutStyle != value)
                {
                    _layoutStyle = value;
                    this.Owner.Refresh("Text", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置文本边框圆角化半径。
        /// </summary>
        [Description("获取或设置文本边框圆角化半径。")]
        [DefaultValue(4), Category("Norneto")]
        public int BorderRadius
        {
            get { return _borderRadius; }
            set
            {
                // Negative radii are clamped before the comparison, so the stored radius is never
                // below 0. For example, setting -3 when the radius is already 0 becomes 0 and
                // triggers no refresh.
                if (value < 0)
                {
                    value = 0;
                }

                if (_borderRadius != value)
                {
                    _borderRadius = value;
                    this.Owner.Refresh("Text", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置文本边框圆角化方向。
        /// </summary>
        [Description("获取或设置文本边框圆角化方向。")]
        [DefaultValue(BorderCornerMode.All), Category("Norneto")]
        public BorderCornerMode BorderCornerMode
        {
            get { return _BorderCornerMode; }
            set
            {
                if (_BorderCornerMode != value)
                {
                    _BorderCornerMode = value;
                    this.Owner.Refresh("Text", true);
                }
            }
        }

        /// <summary>
        /// 获取或设置文字的位置。LayoutStyle设置为Custom时有效。
        /// </summary>
        [Description("获取或设置文字的位置。LayoutStyle设置为Custom时有效。")]
        [DefaultValue(typeof(Point), "0, 0"), Category("Norneto")]
        public Point Location
        {
            get { return _location; }
            set
            {
                if (_location != value)
                {
                    _location = value;
                    // When there is no owner yet, the new location is still stored. It simply
                    // isn't drawn until something refreshes the owner.
                    if (this.Owner != null)
                    {
                        this.Owner.Refresh("Text", true);
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置文字显示区域的大小，为Size.Empty时，则以文本的实际大小显示。
        /// </summary>
        [Description("获取或设置文字显示区域的大小，为Size.Empty时，则以文本的实际大小显示。")]
        [DefaultValue(typeof(Size), "100, 23"), Category("Norneto")]
        public Size Size
        {
            get { return _size; }
            set
            {
                if (!_size.Equals(value))
                {
                    _size = value;
                    // The same null check as in Location lets Size be assigned before an owner is
                    // attached.
                    if (this.Owner != null)
                    {
                        this.Owner.Refresh("Text", true);
                    }
                }
            }
        }

        /// <summary>
        /// 构造 GroupBoxTextStyle 实例。
        /// </summary>
        /// <param name="owner">文本的拥有者</param>
        public GroupBoxTextStyle(GroupBox owner)
        {
            _owner = owner;
        }

        public override string ToString()
        {
            // Returns this fixed name for every instance, whatever its style values are.
            return "Norneto.Windows.Forms.GroupBox";
        }

    }
}

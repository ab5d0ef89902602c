/*
 * Holds the colors a switch-style control uses while the pointer hovers over it. There is one set
 * for the on state and one for the off state, each covering the background, the round knob
 * background, the border and the text. The control passed to the constructor becomes the owner.
 * Every color setter that changes a value calls Invalidate on the owner, so its next paint uses
 * the new color. With no owner, the colors are only stored.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary> 
    /// 表示SwitchButton控件的鼠标悬浮皮肤。
    /// </summary>
    public class SwitchButtonSkinHover
    {
        /// <summary>
        /// On-state colors. The constructor gives each one the same value that its DefaultValue
        /// attribute names.
        /// </summary>
        private Color onBackColor;
        private Color onBackColorRoundCake;
        private Color onBorderColor;
        private Color onForeColor;
        /// <summary>
        /// Off-state colors, set up the same way as the on-state group above.
        /// </summary>
        private Color offBackColor;
        private Color offBackColorRoundCake;
        private Color offForeColor;
        private Color offBorderColor;

        /// <summary>
        /// The control that is repainted after a color changes. It may be null, and then the
        /// setters skip the repaint.
        /// </summary>
        private Control owner;

        /// <summary> 
        /// 获取或设置SwitchButtonSkinHover相关联的控件。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.owner; }
            // Replacing the owner invalidates neither the old nor the new control. A newly
            // attached control picks up these colors only when it next paints for some other
            // reason.
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { this.owner = value; }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "89, 202, 230"), Description("获取或设置控件打开状态时的背景颜色。")]
        public Color BackColorOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onBackColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Color's != also compares name and known-color state. For example,
                // Color.FromArgb(255, 255, 255) replacing Color.White counts as a change and
                // repaints.
                if (this.onBackColor != value)
                {
                    this.onBackColor = value;
                    // Invalidate only marks the control for repainting, and the paint runs later
                    // from the message loop. Setting several colors in a row therefore yields one
                    // redraw, not one per property.
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的圆背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "AliceBlue"), Description("获取或设置控件打开状态时的圆饼背景颜色。")]
        public Color BackColorRoundCakeOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onBackColorRoundCake; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // The same guard as the other setters: an equal value returns at once, so repeated
                // assignments cost no repaint.
                if (this.onBackColorRoundCake != value)
                {
                    this.onBackColorRoundCake = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的边框颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "89, 202, 230"), Description("获取或设置控件打开状态时的边框颜色。")]
        public Color BorderColorOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onBorderColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.onBorderColor != value)
                {
                    this.onBorderColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的前景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置控件打开状态时的文本颜色。")]
        public Color ForeColorOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onForeColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.onForeColor != value)
                {
                    this.onForeColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件关闭状态时的背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "Gainsboro"), Description("获取或设置控件关闭状态时的背景颜色。")]
        public Color BackColorOff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.offBackColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.offBackColor != value)
                {
                    this.offBackColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件关闭状态时的圆背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "AliceBlue"), Description("获取或设置控件关闭状态时的圆饼背景颜色。")]
        public Color BackColorRoundCakeOff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.offBackColorRoundCake; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.offBackColorRoundCake != value)
                {
                    this.offBackColorRoundCake = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件关闭状态时的前景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "ControlText"), Description("获取或设置控件关闭状态时的文本颜色。")]
        public Color ForeColorOff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.offForeColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.offForeColor != value)
                {
                    this.offForeColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件关闭状态时的边框颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "Silver"), Description("获取或设置控件关闭状态时的边框颜色。")]
        public Color BorderColorOff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.offBorderColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.offBorderColor != value)
                {
                    this.offBorderColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 初始化SwitchButtonSkinHover类的新实例。
        /// </summary>
        /// <param name="owner">Control</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public SwitchButtonSkinHover(Control owner)
        {
            // Each value here must equal its property's DefaultValue attribute. The designer
            // compares against those attributes to decide what goes into generated code and what
            // Reset restores.
            this.onBackColor = Color.FromArgb(89, 202, 230);
            this.onBackColorRoundCake = Color.AliceBlue;
            // Starts at the same RGB as BackColorOn but is a separate field, so changing one
            // leaves the other as it was.
            this.onBorderColor = Color.FromArgb(89, 202, 230);
            this.onForeColor = Color.White;

            this.offBackColor = Color.Gainsboro;
            this.offBackColorRoundCake = Color.AliceBlue;

            // A system color rather than a fixed one, so it follows the Windows theme. It equals
            // the "ControlText" DefaultValue because the color converter yields the same known
            // color.
            this.offForeColor = SystemColors.ControlText;
            this.offBorderColor = Color.Silver;

            // The owner is stored last, through the property and without Invalidate, so
            // construction causes no repaint.
            this.Owner = owner;
        }

        /// <summary>
        /// 返回表示当前对象的字符串。
        /// </summary>
        /// <returns>System.String</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Returns a fixed label instead of any of the color values.
            return "SwitchButtonSkinHover";
        }
    }
}

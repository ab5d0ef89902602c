/*
 * Holds the colors a switch-style control uses in its resting state. For both the on and the off
 * position it keeps a background, a round knob background, a text color and a border. Each setter
 * writes a new color only when it differs from the stored one. It then invalidates the owning
 * control, which is set by the constructor, so the change shows on the next paint. When the owner
 * is null, changes are kept but nothing is redrawn.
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
    /// 表示SwitchButton控件的常规皮肤。
    /// </summary>
    public class SwitchButtonSkinNormal
    {
        /// <summary>
        /// The four on-state colors. Their starting values come from the constructor and agree with
        /// the DefaultValue attributes.
        /// </summary>
        private Color onBackColor;
        private Color onBackColorRoundCake;
        private Color onForeColor;
        private Color onBorderColor;
        /// <summary>
        /// The four off-state colors. Here the knob, as in the on state, starts white.
        /// </summary>
        private Color offBackColor;
        private Color offBackColorRoundCake;
        private Color offForeColor;
        private Color offBorderColor;

        /// <summary>
        /// The control to repaint. The setters test it for null before each Invalidate call.
        /// </summary>
        private Control owner;

        /// <summary> 
        /// 获取或设置SwitchButtonSkinNormal相关联的控件。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.owner; }
            // Assigning a different owner triggers no repaint of either control.
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { this.owner = value; }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "52, 188, 223"), Description("获取或设置控件打开状态时的背景颜色。")]
        public Color BackColorOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onBackColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Color comparison includes the known-color name. Color.FromArgb(52, 188, 223)
                // over an identical FromArgb value is equal and returns without a repaint.
                if (this.onBackColor != value)
                {
                    this.onBackColor = value;
                    // Invalidate queues a repaint of the whole control instead of drawing now, so
                    // a run of color changes is painted once.
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的圆背景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置控件打开状态时的圆饼背景颜色。")]
        public Color BackColorRoundCakeOn
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.onBackColorRoundCake; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.onBackColorRoundCake != value)
                {
                    this.onBackColorRoundCake = value;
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
                // Text color in the on state; it is guarded and repainted like every other color
                // here.
                if (this.onForeColor != value)
                {
                    this.onForeColor = value;
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的边框颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "52, 188, 223"), Description("获取或设置控件打开状态时的边框颜色。")]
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
        [Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置控件关闭状态时的圆饼背景颜色。")]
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
        [Category("Norneto"), DefaultValue(typeof(Color), "DimGray"), Description("获取或设置控件关闭状态时的文本颜色。")]
        public Color ForeColorOff
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.offForeColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Example: setting DimGray while DimGray is stored skips the repaint; setting Gray
                // stores it and invalidates the owner.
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
        /// 初始化SwitchButtonSkinNormal类的新实例。
        /// </summary>
        /// <param name="owner">Control</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public SwitchButtonSkinNormal(Control owner)
        {
            // These starting values must match the DefaultValue attributes above. Otherwise the
            // designer would write unchanged colors into generated code, and Reset would restore a
            // different value than a new instance has.
            this.onBackColor = Color.FromArgb(52, 188, 223);
            this.onBackColorRoundCake = Color.White;
            this.onForeColor = Color.White;
            // The border begins with the same RGB as the on-state background but is stored
            // separately, so each can be changed on its own.
            this.onBorderColor = Color.FromArgb(52, 188, 223);

            this.offBackColor = Color.Gainsboro;
            this.offBackColorRoundCake = Color.White;
            // A fixed named color here, where the hover skin uses the theme's ControlText for the
            // same property.
            this.offForeColor = Color.DimGray;
            this.offBorderColor = Color.Silver;

            // Set last and through the property, without an Invalidate call, so creating the skin
            // never repaints the control.
            this.Owner = owner;
        }

        /// <summary>
        /// 返回表示当前对象的字符串。
        /// </summary>
        /// <returns>System.String</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Returns a constant label; no color values are included.
            return "SwitchButtonSkinNormal";
        }
    }
}

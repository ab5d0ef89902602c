/*
 * Holds the two text colors a switch-style control uses while it is pressed, one for the on state
 * and one for the off state. Each setter stores a new color only when it differs from the current
 * one. It then calls Invalidate on the owning control, given to the constructor, so the next paint
 * shows the change. With a null owner the color is just stored.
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
    /// 表示SwitchButton控件的鼠标按下皮肤。
    /// </summary>
    public class SwitchButtonSkinPressed
    {
        /// <summary>
        /// Only text colors are kept for the pressed state; this class holds no background or
        /// border colors.
        /// </summary>
        private Color onForeColor;
        private Color offForeColor;

        /// <summary>
        /// The control invalidated after a color change. It may be null.
        /// </summary>
        private Control owner;

        /// <summary> 
        /// 获取或设置SwitchButtonSkinPressed相关联的控件。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.owner; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { this.owner = value; }
        }

        /// <summary> 
        /// 获取或设置控件打开状态时的前景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "White"), Description("获取或设置打开状态时控件的前景色。")]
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
                    // Invalidate only schedules the repaint, so two quick changes here lead to a
                    // single redraw.
                    if (this.Owner != null) { this.Owner.Invalidate(); }
                }
            }
        }

        /// <summary> 
        /// 获取或设置控件关闭状态时的前景颜色。
        /// </summary>
        [Category("Norneto"), DefaultValue(typeof(Color), "ForestGreen"), Description("获取或设置控件关闭状态时的前景色。")]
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
        /// 初始化SwitchButtonSkinPressed类的新实例。
        /// </summary>
        /// <param name="owner">Control</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public SwitchButtonSkinPressed(Control owner)
        {
            // Both starting values equal the DefaultValue attributes, White and ForestGreen, so
            // the designer treats them as unchanged.
            this.onForeColor = Color.White;
            this.offForeColor = Color.ForestGreen;

            // The owner is stored without an Invalidate call, so construction causes no repaint.
            this.Owner = owner;
        }

        /// <summary>
        /// 返回表示当前对象的字符串。
        /// </summary>
        /// <returns>System.String</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            return "SwitchButtonSkinPressed";
        }
    }
}

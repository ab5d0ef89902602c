/*
 * Holds the background and foreground colors of a toolbar item in its hover state under the skin
 * style. Both setters follow one rule: a differing value is stored and, if a control is bound,
 * that control is invalidated so the new color appears on the next paint pass. The constructor
 * seeds the fields directly and then binds the owner.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 匹配<see cref="VisualStyle"/>为<see cref="VisualStyle.Skin"/>时，<see cref="Toolbar.Skin"/>皮肤的<see cref="ToolbarItemState.Hover"/>状态下工具栏元素的样式。
    /// </summary>
    public class ToolbarItemSkinHover
    {
        /// <summary>
        /// The constructor assigns these fields directly, so creating the object triggers no
        /// repaint.
        /// </summary>
        private Color m_BackColor;
        private Color m_ForeColor;

        /// <summary>
        /// 获取元素绑定的控件。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public Control Owner { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        /// <summary>
        /// 获取或设置控件的背景色(绘制方式<see cref="ToolbarItemSkin.DrawingType"/>为<see cref="ToolbarItemExtensionDrawingType.SingleColor"/>、<see cref="ToolbarItemExtensionDrawingType.LinearGradient"/>时有效)。
        /// </summary>
        [Description("获取或设置控件的背景色(绘制方式SingleColor、LinearGradient有效)。")]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "WhiteSmoke")]
        public Color BackColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_BackColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Unlike the disabled style, there is no border color here. Assigning an equal
                // color returns without invalidating, and a null Owner just stores the value.
                if (m_BackColor != value)
                {
                    m_BackColor = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "21, 66, 139")]
        [Description("获取或设置控件的前景色。")]
        public Color ForeColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_ForeColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (m_ForeColor != value)
                {
                    m_ForeColor = value;
                    // This invalidates the whole control, so every item of the owner is redrawn,
                    // not only the hovered one.
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }

        /// <summary>
        /// 初始化<see cref="ToolbarItemSkinHover"/>类的新实例。
        /// </summary>
        /// <param name="owner">控件绑定的控件。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ToolbarItemSkinHover(Control owner)
            : base()
        {
            this.m_BackColor = Color.WhiteSmoke;
            // These RGB components equal the ForeColor DefaultValue string, so the designer sees
            // an untouched instance as being at its defaults. Change both together.
            this.m_ForeColor = Color.FromArgb(21, 66, 139);
            this.Owner = owner;
        }

        /// <summary>
        /// 返回当前对象的字符串表示形式。
        /// </summary>
        /// <returns>System.String：当前对象的字符串表示形式。</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Returns constant text that does not depend on the current colors.
            return "ToolbarItemSkinHover";
        }
    }
}

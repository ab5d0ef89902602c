/*
 * Holds the background and foreground colors of a toolbar item in its pressed state under the skin
 * style. Each setter compares the new color with the stored one, stores a changed value and
 * invalidates the bound control so the pressed look is repainted. An equal value or an unbound
 * owner causes no repaint. The constructor seeds the fields and then sets Owner.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 匹配<see cref="VisualStyle"/>为<see cref="VisualStyle.Skin"/>时，<see cref="Toolbar.Skin"/>皮肤的<see cref="ToolbarItemState.Pressed"/>状态下工具栏元素的样式。
    /// </summary>
    public class ToolbarItemSkinPressed
    {
        /// <summary>
        /// The constructor assigns these fields directly rather than through the setters, so
        /// construction never calls Invalidate.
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
        [DefaultValue(typeof(Color), "Gainsboro")]
        [Description("获取或设置控件的背景色(绘制方式SingleColor、LinearGradient有效)。")]
        [Category("Norneto")]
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
                // If Owner is null, the new color is kept and only takes effect once an owner is
                // set and later repaints. Setting Owner itself does not invalidate anything.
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
        [Description("获取或设置控件的前景色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(Color), "DarkCyan")]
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
                    if (Owner != null)
                    {
                        // Invalidate with no arguments marks the entire owner control for repaint.
                        Owner.Invalidate();
                    }
                }
            }
        }

        /// <summary>
        /// 初始化<see cref="ToolbarItemSkinPressed"/>类的新实例。
        /// </summary>
        /// <param name="owner">控件绑定的控件。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ToolbarItemSkinPressed(Control owner)
            : base()
        {
            // These named colors must equal the DefaultValue attributes on BackColor and
            // ForeColor, or the designer treats them as changed and serializes them.
            this.m_BackColor = Color.Gainsboro;
            this.m_ForeColor = Color.DarkCyan;
            this.Owner = owner;
        }

        /// <summary>
        /// 返回当前对象的字符串表示形式。
        /// </summary>
        /// <returns>System.String：当前对象的字符串表示形式。</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Returns a constant name whatever the colors are.
            return "ToolbarItemSkinPressed";
        }
    }
}

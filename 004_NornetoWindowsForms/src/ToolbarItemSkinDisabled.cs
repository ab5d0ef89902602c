/*
 * Holds the background, foreground and border colors of a toolbar item in its disabled state under
 * the skin style. Each setter stores a new value only when it differs from the current one. It
 * then asks the bound control to repaint, so a change shows at once and repeating a value causes
 * no redraw. The constructor sets the starting colors and binds the owner control. The designer
 * attributes advertise the same starting values.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 匹配<see cref="VisualStyle"/>为<see cref="VisualStyle.Skin"/>时，<see cref="Toolbar.Skin"/>皮肤的<see cref="ToolbarItemState.Disabled"/>状态下工具栏元素的样式。
    /// </summary>
    public class ToolbarItemSkinDisabled
    {
        /// <summary>
        /// The constructor writes these backing fields directly instead of going through the
        /// setters, so creating the object never invalidates the owner.
        /// </summary>
        private Color m_BackColor;
        private Color m_ForeColor;
        private Color m_BorderColor;

        /// <summary>
        /// 获取元素绑定的控件。
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner { [MethodImpl(MethodImplOptions.NoInlining)] get; [MethodImpl(MethodImplOptions.NoInlining)] set; }

        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的背景色。")]
        [DefaultValue(typeof(Color), "197, 197, 197")]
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
                // Assigning the same color does nothing and avoids a repaint. If Owner is null,
                // for example before a control is bound, the value is stored and nothing is
                // invalidated.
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
        [DefaultValue(typeof(Color), "DimGray")]
        [Description("获取或设置控件的前景色。")]
        [Category("Norneto")]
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
                        Owner.Invalidate();
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置控件边框的颜色。
        /// </summary>
        [Description("获取或设置控件边框的颜色。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        [Category("Norneto")]
        public Color BorderColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return m_BorderColor;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Follows the same compare-then-invalidate pattern as the other setters.
                // Invalidate with no arguments marks the whole owner control for repaint, not just
                // the disabled items.
                if (m_BorderColor != value)
                {
                    m_BorderColor = value;
                    if (Owner != null)
                    {
                        Owner.Invalidate();
                    }
                }
            }
        }

        /// <summary>
        /// 初始化<see cref="ToolbarItemSkinDisabled"/>类的新实例。
        /// </summary>
        /// <param name="owner">控件绑定的控件。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ToolbarItemSkinDisabled(Control owner)
            : base()
        {
            // 0xC5 is 197 in each channel, which matches the DefaultValue string on BackColor.
            // These constructor values must stay in step with the attributes, or the designer
            // treats the starting colors as changed and serializes them.
            this.m_BackColor = Color.FromArgb(0xC5, 0xC5, 0xC5);
            this.m_ForeColor = Color.DimGray;
            this.m_BorderColor = Color.DarkGray;
            this.Owner = owner;
        }

        /// <summary>
        /// 返回当前对象的字符串表示形式。
        /// </summary>
        /// <returns>System.String：当前对象的字符串表示形式。</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Returns a fixed name, so the text is the same whatever colors are set.
            return "ToolbarItemSkinDisabled";
        }
    }
}

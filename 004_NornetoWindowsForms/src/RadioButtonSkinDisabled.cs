/*
 * Holds the colors for a radio button drawn in its disabled state: the text color and the fill,
 * mark and border colors of the round check mark. Each color is kept in a field behind a property.
 * The property's setter stores a new value and, when an owner control is attached, invalidates
 * that control so it repaints. The owner comes from the constructor and can be replaced later.
 * Without an owner, changes are still kept but cause no repaint.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;


namespace Norneto.Windows.Forms
{
    /// <summary>
    /// RadioButton禁用效果。
    /// </summary>
    public class RadioButtonSkinDisabled
        
    {
        /// <summary>
        /// The DefaultValue attribute on this property must stay equal to this initializer;
        /// otherwise the designer treats the starting color as changed and writes it into form
        /// code.
        /// </summary>
        Color _ForeColor = Color.DimGray;
        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "DimGray")]
        public Color ForeColor
        {
            get { return this._ForeColor; }
            set
            {
                // Assigning the color already held returns here without storing or invalidating,
                // so it causes no extra repaint.
                if (this._ForeColor != value)
                {
                    this._ForeColor = value;

                    // Owner can be null, for example after being cleared through its public
                    // setter; the new color is still stored.
                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// The designer converts the attribute's "197, 197, 197" string to a Color through its type
        /// converter and compares the result with this value.
        /// </summary>
        Color _BackColorTick = Color.FromArgb(197, 197, 197);
        /// <summary>
        /// 获取或设置控件选定标记的背景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件选定标记的背景色。")]
        [DefaultValue(typeof(Color), "197, 197, 197")]
        public Color BackColorTick
        {
            get { return this._BackColorTick; }
            set
            {
                if (this._BackColorTick != value)
                {
                    this._BackColorTick = value;

                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        Color _ForeColorTick = Color.DarkGray;
        /// <summary>
        /// 获取或设置控件选定标记的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件选定标记的前景色。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color ForeColorTick
        {
            get { return this._ForeColorTick; }
            set
            {
                if (this._ForeColorTick != value)
                {
                    this._ForeColorTick = value;

                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        Color _BorderColorTick = Color.DarkGray;
        /// <summary>
        /// 获取或设置控件的边框颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的边框颜色。")]
        [DefaultValue(typeof(Color), "DarkGray")]
        public Color BorderColorTick
        {
            get { return this._BorderColorTick; }
            set
            {
                if (this._BorderColorTick != value)
                {
                    this._BorderColorTick = value;

                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        /// <summary>
        /// 创建 RadioButtonSkinDisabled 类的新实例。
        /// </summary>
        /// <param name="owner">所有者。</param>
        public RadioButtonSkinDisabled(Control owner)
        {
            // Storing the owner here is what lets every color setter request a repaint; a null
            // owner is accepted.
            this.Owner = owner;
        }

        /// <summary>
        /// 获取所有者。
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public Control Owner { get; set; }

        /// <summary>
        /// 返回表示当前对象的字符串。
        /// </summary>
        /// <returns>表示当前对象的字符串。</returns>
        public override string ToString()
        {
            // The text is fixed and does not reflect the current colors.
            return "RadioButton Disabled";
        }
    }

}

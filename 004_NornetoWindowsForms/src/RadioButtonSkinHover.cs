/*
 * Holds the colors for a radio button drawn while the pointer hovers over it: the text color, the
 * mark's fill when unchecked, its mark color when checked, and its border color. Each property
 * setter ignores a value equal to the current one. Otherwise it stores the color and, if an owner
 * control is attached, invalidates that control so the next paint uses it. The owner is given to
 * the constructor and can be swapped or cleared later.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;



namespace Norneto.Windows.Forms
{
    /// <summary>
    /// RadioButton悬浮效果。
    /// </summary>
    public class RadioButtonSkinHover
       
    {
       
        /// <summary>
        /// The attribute's "ControlText" names this same system color, so the designer writes the
        /// property only after it has been changed.
        /// </summary>
        Color _ForeColor = SystemColors.ControlText;
        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "ControlText")]
        public Color ForeColor
        {
            get { return this._ForeColor; }
            set
            {
                // Only a real change stores the color and asks for a repaint.
                if (this._ForeColor != value)
                {
                    this._ForeColor = value;

                    // Invalidate just marks the owner for repainting; the drawing itself happens
                    // later, in the owner's paint pass.
                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        Color _BackColorTick = Color.AliceBlue;
        /// <summary>
        /// 获取或设置控件选定标记的背景色(Unchecked状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件选定标记的背景色(Unchecked状态)。")]
        [DefaultValue(typeof(Color), "AliceBlue")]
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


        /// <summary>
        /// The checked mark color and the border color start with the same value. They are separate
        /// fields, though, and setting one leaves the other unchanged.
        /// </summary>
        Color _ForeColorTick = Color.FromArgb(89, 202, 230);
        /// <summary>
        /// 获取或设置控件选定标记的前景色(Checked状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件选定标记的前景色(Checked状态)。")]
        [DefaultValue(typeof(Color), "89, 202, 230")]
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

        /// <summary>
        /// Keep this initializer in step with the "89, 202, 230" DefaultValue string, or the
        /// designer misjudges whether the border color was changed.
        /// </summary>
        Color _BorderColorTick = Color.FromArgb(89, 202, 230);
        /// <summary>
        /// 获取或设置控件的边框颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的边框颜色。")]
        [DefaultValue(typeof(Color), "89, 202, 230")]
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
        /// 创建 RadioButtonSkinHover 类的新实例。
        /// </summary>
        /// <param name="owner">所有者。</param>
        public RadioButtonSkinHover(Control owner)
        {
            // A null owner is accepted; the colors then change without any repaint until an owner
            // is assigned.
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
            return "RadioButton Hover";
        }
    }

}

using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;



namespace Norneto.Windows.Forms
{
    /// <summary>
    /// RadioButton通常效果。
    /// </summary>
    public class RadioButtonSkinNormal
       
    {
       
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
                // Skipping equal values avoids a needless repaint when the designer or code
                // reassigns the same colour.
                if (this._ForeColor != value)
                {
                    this._ForeColor = value;

                    // Owner may be null, since the constructor accepts any value and the setter is
                    // public; then the colour is only stored.
                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }

        Color _BackColorTick = Color.White;
        /// <summary>
        /// 获取或设置控件选定标记的背景色(Unchecked状态)。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件选定标记的背景色(Unchecked状态)。")]
        [DefaultValue(typeof(Color), "White")]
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
        /// 创建 RadioButtonSkinNormal 类的新实例。
        /// </summary>
        /// <param name="owner">所有者。</param>
        public RadioButtonSkinNormal(Control owner)
        {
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
            // This fixed text is what the property grid shows for the expandable skin object
            // instead of the type name.
            return "RadioButton Normal";
        }
    }

}

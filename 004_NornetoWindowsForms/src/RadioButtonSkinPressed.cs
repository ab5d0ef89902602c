/*
 * Holds only the text color for a radio button in its pressed state. Setting a different color
 * stores it and, if an owner control is attached, invalidates that control so it repaints.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;


namespace Norneto.Windows.Forms
{
    /// <summary>
    /// RadioButton按下效果。
    /// </summary>
    public class RadioButtonSkinPressed
      
    {
        /// <summary>
        /// DarkCyan must match the DefaultValue attribute so the designer writes this property only
        /// after it changes.
        /// </summary>
        Color _ForeColor = Color.DarkCyan;
        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "DarkCyan")]
        public Color ForeColor
        {
            get { return this._ForeColor; }
            set
            {
                if (this._ForeColor != value)
                {
                    this._ForeColor = value;

                    // With no owner the color is stored but nothing repaints.
                    if (this.Owner != null)
                        this.Owner.Invalidate();
                }
            }
        }



        /// <summary>
        /// 创建 RadioButtonSkinPressed 类的新实例。
        /// </summary>
        /// <param name="owner">所有者。</param>
        public RadioButtonSkinPressed(Control owner)
        {
            // The owner set here is the control invalidated when the color changes.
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
            return "RadioButton Pressed";
        }
    }

}

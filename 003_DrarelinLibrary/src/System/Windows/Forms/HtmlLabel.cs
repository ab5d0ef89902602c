/*
 * Shows its Text as HTML, wrapped in a document whose body style takes its size and family from
 * the control's Font. CreateFragment builds the HTML container, and MeasureBounds sizes the
 * control to that container's MaximumSize while AutoSize is on. Turning AutoSize on triggers a
 * re-measure straight away.
 */
using System.Windows.Forms;
using System.Drawing;
using System.ComponentModel;

namespace System.Windows.Forms
{
    /// <summary>
    /// 文字Label
    /// </summary>
    [ToolboxItem(false)]
    public class HtmlLabel : HtmlPanel
    {
        /// <summary>
        /// 构造函数
        /// </summary>
        public HtmlLabel()
        {
            // Clearing Opaque lets the standard WinForms background painting run for this control.
            this.SetStyle(ControlStyles.Opaque, false);
            this.AutoScroll = false;
        }

        /// <summary>
        /// 是否自动尺寸
        /// </summary>
        [Browsable(true)]
        [DefaultValue(true)]
        [Description("Automatically sets the size of the label by measuring the content")]
        public override bool AutoSize
        {
            get
            {
                return base.AutoSize;
            }
            set
            {
                base.AutoSize = value;
                // 重新计算尺寸
                if (value)
                {
                    // Only switching AutoSize on re-measures. Switching it off keeps the current
                    // size.
                    this.MeasureBounds();
                }
            }
        }
        /// <summary>
        /// 创建Fragment
        /// </summary>
        protected override void CreateFragment()
        {
            string content = this.Text;
            // The doubled braces escape literal CSS braces for string.Format. A 9-point font
            // yields "font-size:9pt".
            string styles = string.Format("body {{ margin:0; padding:0; font-size:{0}pt; font-family:{1}; }}", Font.SizeInPoints, Font.FontFamily.Name);

            this._htmlContainer = new Drarelin.Library.Html.InitialContainer("<html><head><style>" + styles + "</style></head><body>" + content + "</body></html>");
        }
        /// <summary>
        /// 测量尺寸
        /// </summary>
        public override void MeasureBounds()
        {
            base.MeasureBounds();
            // Before a container exists, or when AutoSize is off, the size is left unchanged. The
            // SizeF result is rounded to whole pixels.
            if (this._htmlContainer != null && this.AutoSize)
            {
                this.Size = Size.Round(this._htmlContainer.MaximumSize);
            }
        }
    }
}

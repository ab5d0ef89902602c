/*
 * Holds the look of one caption element on a FormBase window: its text, font, text color, image,
 * position, size limit and clip area. Each setter stores a new value only when it differs from the
 * current one. If an owner is attached, the setter then calls the owner's SetFormStyle with
 * FormStyle.Caption so the owner can react to the change. Setting the owner itself triggers
 * nothing, and the constructor writes fields directly, so building an item never reaches the
 * owner. Dispose releases the font that was assigned.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示一个封装了一个标题项相关的属性和方法的类。
    /// </summary>
    public class CaptionItem : IDisposable
    {
        /// <summary>
        /// Starts as String.Empty from the constructor. The setter compares by string content, so
        /// assigning an equal string makes no call to the owner.
        /// </summary>
        private string text;
        /// <summary>
        /// Null until assigned. Dispose(bool) disposes whatever Font is stored here, so a font
        /// handed to TextFont is owned by this item from then on.
        /// </summary>
        private Font textFont;
        private Color textForeColor;
        /// <summary>
        /// Null until assigned. The setter compares by reference, so a different Bitmap object with
        /// identical pixels still counts as a change.
        /// </summary>
        private Bitmap image;
        private bool imageFillRight;
        private Point location;
        private Size size;
        private CaptionClipArea clipArea;

        /// <summary>
        /// Back reference set only through Owner. While it is null, every setter just stores its
        /// value and notifies nobody.
        /// </summary>
        private FormBase owner;

        #region "属性"
        /// <summary>
        /// 获取或设置相关联的 FormBase 控件。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description("获取或设置相关联的 FormBase 控件。")]
        public FormBase Owner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.owner; }
            // Storing the owner makes no SetFormStyle call, so attaching an item does not by
            // itself signal the owner.
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { this.owner = value; }
        }

        /// <summary>
        /// 获取或设置CaptionItem的文本。
        /// </summary>
        [DefaultValue(""), Category("Norneto")]
        [Description("获取或设置CaptionItem的文本。")]
        public string Text
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.text; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set 
            {
                // Example: assigning "Title" while the text is already "Title" skips the block,
                // and the owner is not called.
                if (this.text != value)
                {
                    this.text = value;
                    if (this.Owner != null)
                    {
                        // Every setter in this class makes this same call with FormStyle.Caption
                        // and false, so any single property change reaches the owner the same way.
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                } 
            }
        }

        /// <summary>
        /// 获取或设置CaptionItem的字体。
        /// </summary>
        [DefaultValue(null), Category("Norneto")]
        [Description("获取或设置CaptionItem的字体。")]
        public Font TextFont
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.textFont; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set 
            {
                // Font does not overload ==, so this compares references. A new Font with the same
                // family and size still notifies the owner.
                if (this.textFont != value)
                {
                    this.textFont = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                } 
            }
        }

        /// <summary>
        /// 获取或设置CaptionItem的前景颜色。
        /// </summary>
        [DefaultValue(typeof(Color), "DimGray"), Category("Norneto")]
        [Description("获取或设置CaptionItem的前景颜色。")]
        public Color TextForeColor
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.textForeColor; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set 
            {
                // Color equality also compares the name and known-color state. Color.FromArgb(105,
                // 105, 105) therefore differs from Color.DimGray here and triggers a notification.
                if (!this.textForeColor.Equals(value))
                {
                    this.textForeColor = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                } 
            }
        }

        /// <summary>
        /// 获取或设置CaptionItem图片。
        /// </summary>
        [DefaultValue(null), Category("Norneto")]
        [Description("获取或设置CaptionItem图片。")]
        public Bitmap Image
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.image; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // A reference comparison, as for the font. Assigning null when an image is set
                // counts as a change.
                if (this.image != value)
                {
                    this.image = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置当CaptionItem图片的长度小于窗口的长度时，是否自动填充右边空白部分。
        /// </summary>
        [DefaultValue(false), Category("Norneto")]
        [Description("获取或设置当CaptionItem图片的长度小于窗口的长度时，是否自动填充右边空白部分。")]
        public bool ImageFillRight
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.imageFillRight; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.imageFillRight != value)
                {
                    this.imageFillRight = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                }
            }
        }

        /// <summary>
        /// 获取或设置图片或者文字的位置。
        /// </summary>
        [DefaultValue(typeof(Point), "0, 0"), Category("Norneto")]
        [Description("获取或设置图片或者文字的位置。")]
        public Point Location
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.location; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set 
            {
                // Point compares X and Y by value. Assigning (10, 5) over (10, 5) does nothing;
                // (10, 6) notifies.
                if (this.location != value)
                {
                    this.location = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                } 
            }
        }

        /// <summary>
        /// 获取或设置CaptionItem显示区域的大小，为Size.Empty时，则不限制显示区域的大小。
        /// </summary>
        [DefaultValue(typeof(Size), "0, 0"), Category("Norneto")]
        [Description("获取或设置CaptionItem显示区域的大小，为Size.Empty时，则不限制显示区域的大小。")]
        public Size Size
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.size; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set 
            {
                // Size.Equals compares Width and Height. Size.Empty, which is 0 by 0, is the
                // constructor's value and the described case of no size limit.
                if (!this.size.Equals(value))
                {
                    this.size = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                } 
            }
        }

        /// <summary>
        /// 获取或设置CaptionItem的显示区域(裁剪区域)。
        /// </summary>
        [DefaultValue(CaptionClipArea.Caption), Category("Norneto")]
        [Description("获取或设置CaptionItem的显示区域(裁剪区域)。")]
        public CaptionClipArea ClipArea
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return this.clipArea; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                if (this.clipArea != value)
                {
                    this.clipArea = value;
                    if (this.Owner != null)
                    {
                        this.Owner.SetFormStyle(FormStyle.Caption, false);
                    }
                }
            }
        }
        #endregion

        /// <summary>
        /// 初始化 CaptionItem 类的新实例。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        [Description("初始化 CaptionItem 类的新实例。")]
        public CaptionItem()
        {
            // These fields are set directly rather than through the properties, so construction
            // never calls SetFormStyle.
            this.text = String.Empty;
            // Matches the DefaultValue attribute on TextForeColor. The designer then treats an
            // untouched color as the default and does not serialize it.
            this.textForeColor = Color.DimGray;
            this.location = Point.Empty;
            this.size = Size.Empty;
        }

        /// <summary>
        /// 执行与释放或重置非托管资源相关的应用程序定义的任务。
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Dispose()
        {
            // Runs the shared release path with disposing set to true, then tells the GC that no
            // finalization is needed for this object.
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 执行与释放或重置非托管资源相关的应用程序定义的任务。
        /// </summary>
        /// <param name="disposing">是否释放所有资源。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void Dispose(bool disposing)
        {
            // Releases the stored Font when one was assigned. The check on null keeps an item that
            // never had a font from throwing.
            if (this.textFont != null) { this.textFont.Dispose(); }
        }

        /// <summary>
        /// 返回表示当前对象的字符串。
        /// </summary>
        /// <returns>System.String</returns>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override string ToString()
        {
            // Example: a 120×30 image with text "Logo" gives "Image.Size:120,30  Text:Logo". With
            // no image the size part is empty: "Image.Size:  Text:Logo".
            return String.Format("Image.Size:{0}  Text:{1}", 
                this.Image == null ? String.Empty : this.Image.Size.Width.ToString() + "," + this.Image.Size.Height.ToString()
                , this.Text);
        }
    }
}

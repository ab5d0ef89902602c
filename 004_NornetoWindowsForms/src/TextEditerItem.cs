/*
 * Holds the data for one line shown in a TextEditer control: an image and its size, a layout
 * direction, a click flag, a name, a tag and a layout rectangle. The three drawing setters store a
 * value only when it differs from the current one, and then call Owner.Invalidate with the
 * property name and true if an owner is set. The other properties store their values without
 * notifying anyone. Bounds are reachable only through the internal GetBounds and SetBounds
 * methods. Dispose follows the usual pattern but does no cleanup of its own; derived classes can
 * override Dispose(bool).
 */
using System;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 表示显示在 TextEditer 控件上的一行信息
	/// </summary>
    public class TextEditerItem : IDisposable
    {
        private System.Drawing.Image image;
        /// <summary>
        /// Starts at 24 by 24 in the constructor, which matches the DefaultValue on ImageSize, so
        /// the designer treats an untouched size as default.
        /// </summary>
        private System.Drawing.Size imageSize;
        private bool rightToLeftLayout;
        /// <summary>
        /// While null, changes to the drawing properties still store their values but cause no
        /// repaint.
        /// </summary>
        private TextEditer owner;
        private bool allowClick;
        private string name;
        private object tag;
        /// <summary>
        /// Layout rectangle written only through SetBounds; changing the image or size does not
        /// reset it.
        /// </summary>
        private System.Drawing.Rectangle bounds;

        /// <summary>
        /// Hidden from the property grid and from designer serialization, so the designer neither
        /// shows nor writes this back-reference.
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), Description("获取或设置相关联的 TextEditer 控件。")]
        public TextEditer Owner
        {
            get
            {
                return this.owner;
            }
            set
            {
                this.owner = value;
            }
        }

        [DefaultValue((string)null), Description("获取或设置TextEditerItem显示的图片。"), Category("Norneto")]
        public System.Drawing.Image Image
        {
            get
            {
                return this.image;
            }
            set
            {
                // Image does not overload equality, so this is a reference comparison: assigning
                // the same instance again skips invalidation.
                if (this.image != value)
                {
                    this.image = value;
                    if (this.Owner != null)
                    {
                        this.Owner.Invalidate("Image", true);
                    }
                }
            }
        }
        
        [Description("获取或设置TextEditerItem显示图片的大小。"), Category("Norneto"), DefaultValue(typeof(System.Drawing.Size), "24, 24")]
        public System.Drawing.Size ImageSize
        {
            get
            {
                return this.imageSize;
            }
            set
            {
                // Size compares width and height by value, so assigning an equal size such as 24,
                // 24 over 24, 24 triggers no repaint.
                if (this.imageSize != value)
                {
                    this.imageSize = value;
                    if (this.Owner != null)
                    {
                        this.Owner.Invalidate("ImageSize", true);
                    }
                }
            }
        }
        [Category("Norneto"), Description("获取或设置一个值，该值指示是否将TextEditerItem元素是否从右到左排列，false：从左到右排列(默认)；true：从右到左排列。仅绘制方式为LinearGradient时用到。"), DefaultValue(false)]
        public bool RightToLeftLayout
        {
            get
            {
                return this.rightToLeftLayout;
            }
            set
            {
                if (this.rightToLeftLayout != value)
                {
                    this.rightToLeftLayout = value;
                    if (this.Owner != null)
                    {
                        this.Owner.Invalidate("RightToLeftLayout", true);
                    }
                }
            }
        }

        /// <summary>
        /// Unlike the drawing properties, changing this does not invalidate the owner.
        /// </summary>
        [Category("Norneto"), Description("获取或设置一个值，该值指示TextEditerItem是否是否接受鼠标单击。"), DefaultValue(false)]
        public bool AllowClick
        {
            get
            {
                return this.allowClick;
            }
            set
            {
                this.allowClick = value;
            }
        }

        [Description("获取或设置TextEditerItem的名称。"), Category("Norneto")]
        public string Name
        {
            get
            {
                return this.name;
            }
            set
            {
                this.name = value;
            }
        }

        /// <summary>
        /// StringConverter lets the property grid edit the tag as text.
        /// </summary>
        [Description("获取或设置包含有关TextEditerItem补充数据的对象。"), TypeConverter(typeof(StringConverter)), DefaultValue((string)null), Category("Norneto")]
        public object Tag
        {
            get
            {
                return this.tag;
            }
            set
            {
                this.tag = value;
            }
        }

        /// <summary>
        /// Rectangle is a struct, so the caller gets a copy and changes to it do not affect the
        /// item.
        /// </summary>
        internal System.Drawing.Rectangle GetBounds()
        {
            return this.bounds;
        }

        internal void SetBounds(System.Drawing.Rectangle value)
        {
            this.bounds = value;
        }

        [Description("初始化 TextEditerItem 类的新实例。")]
        public TextEditerItem()
        {
            this.imageSize = new System.Drawing.Size(24, 24);
        }

        public void Dispose()
        {
            this.Dispose(true);
            // Called after Dispose(true), so a finalizer added by a derived class would not run as
            // well.
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
        }

        /// <summary>
        /// A 32 by 16 image gives "[Image: 32, 16]"; with no image this falls back to the type
        /// name.
        /// </summary>
        public override string ToString()
        {
            if (this.Image != null)
            {
                return "[Image: " + this.Image.Width + ", " + this.Image.Height + "]";
            }
            return base.ToString();
        }
    }
}

/*
 * Holds the state of one entry in a Toolbar: its text, image, style, width, layout, enabled flag
 * and the visual state it should be drawn in. Most setters store a new value only when it differs
 * from the current one. They then notify the owning Toolbar, if one is set, either by invalidating
 * the item's Bounds or by calling SetUpdateRegion. Selected only works for RadioButton items, and
 * selecting one clears Selected on every other item of the same owner, so the items form a
 * single-choice group. Owner, Bounds and the internal hit-test path are assigned through their
 * members rather than computed here; until Owner is set, changes are only stored.
 */
#nullable disable
using System;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.ComponentModel;
using System.Security;
using System.Drawing.Drawing2D;
using System.Windows.Forms.Design;
using Gy.Object;
using System.Runtime.CompilerServices;

using Image=System.Drawing.Image;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 表示Toolbar中的一个选项。
	/// </summary>
	public class ToolbarItem : IDisposable
	{
		private string		text;
		private Image		image;
		private ToolbarItemStyle style;
		private bool		selected;
		private int			width;
		private bool		rightToLeftLayout;
		private bool		enabled;
		private string		toolTipText;
		private object		tag;
		/// <summary>
		/// Item outline used for hit testing: when an item is deselected, Selected checks whether
		/// this path contains the owner's MouseRectangle to choose Hover over Normal; while it is
		/// null, Normal is chosen.
		/// </summary>
		internal GraphicsPath gpRibbon;
		/// <summary>
		/// Rectangles for the image and the caption; the constructor resets both to
		/// Rectangle.Empty.
		/// </summary>
		internal Rectangle 	regionBmp;
		internal Rectangle	regionCaption;
		private Toolbar		owner;
		/// <summary>
		/// Visual state read and written through StateToDraw; its setter decides whether the owner
		/// is repainted.
		/// </summary>
		private ShowStates	stateToDraw;
		/// <summary>
		/// Client-area rectangle passed to the owner's Invalidate whenever the text, image, style
		/// or drawing state changes.
		/// </summary>
		private Rectangle	bounds;

		/// <summary>
		/// 获取或设置相关联的 Toolbar 控件。
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[Description("获取或设置相关联的 Toolbar 控件。")]
		public Toolbar Owner
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.owner; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { this.owner = value; }
		}

		/// <summary>
		/// 获取或者设置Item的文本。
		/// </summary>
		[Category("Gy")]
		[DefaultValue("")]
		[Description("获取或者设置Item的文本。")]
		public string Text
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.text;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Strings compare by value, so assigning equal text causes no repaint; with no
				// owner the value is only stored.
				if(this.text != value)
				{
					this.text = value;
                    if (owner != null)
                    {
                        owner.Invalidate("ItemTextChanged", this.Bounds, false);
                    }
				}
			}
		}

		/// <summary>
		/// 获取或设置控件显示的图片。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(null)]
		[Description("获取或设置控件显示的图片。")]
		public Image Image
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.image;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Images compare by reference: assigning a different Image object with the same
				// pixels still invalidates the item.
				if( this.image != value )
				{
					this.image = value;
                    if (owner != null)
                    {
                        owner.Invalidate("ItemImageChanged", this.Bounds, false);
                    }
				}
			}
		}

		/// <summary>
		/// 获取或设置ToolbarItem的类型。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(ToolbarItemStyle.Button)]
		[Description("获取或设置ToolbarItem的类型。")]
		public ToolbarItemStyle Style
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.style;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.style != value)
				{
					this.style = value;
                    if (owner != null)
                    {
                        owner.Invalidate("ItemStyleChanged", this.Bounds, false);
                    }
				}
			}
		}
		
		/// <summary>
		/// 获取或设置一个值，该值指示该Item是否为选定状态。当Item的设置为RadioButton类型时有效。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(false)]
		[Description("获取或设置一个值，该值指示该Item是否为选定状态。当Item的设置为RadioButton类型时有效。")]
		public bool Selected
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.Style == ToolbarItemStyle.RadioButton && this.selected; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Non-RadioButton items ignore the assignment, so the loop below can set false on
				// items of other styles without effect.
				if(this.Style == ToolbarItemStyle.RadioButton && this.selected != value)
				{
					this.selected = value;
					if(this.selected)
					{
						this.StateToDraw = ShowStates.Selected;
						if(this.owner != null)
						{
							// Single-choice group: every other item of the same owner is
							// deselected, and each of those repaints through its own setter.
							foreach(ToolbarItem item in this.owner.Items)
							{
								if(item!=this)
									item.Selected = false;
							}
						}
					}
					else
					{
						// Picks Hover only when an owner, a non-empty MouseRectangle and a ribbon
						// path all exist and the path contains that position; otherwise Normal.
						ShowStates state = !(this.owner==null||this.owner.MouseRectangle.IsEmpty||this.gpRibbon==null||!this.gpRibbon.IsVisible(this.owner.MouseRectangle))?ShowStates.Hover:ShowStates.Normal;
						// When the state is already the computed one, the StateToDraw setter would
						// do nothing, so the update region is requested directly to remove the
						// selected look.
						if(this.StateToDraw == state)
						{
                            if (owner != null)
                            {
                                owner.SetUpdateRegion("ItemSelectedChanged", false);
                            }
						}
						else
						{
							this.StateToDraw = state;
						}
					}
				}
			}
		}
		/// <summary>
		/// 获取或设置Item的宽度。默认值为0，表示其宽度取自Toolbar的ItemWidth属性值。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(0)]
		[Description("获取或设置Item的宽度。默认值为0，表示其宽度取自Toolbar的ItemWidth属性值。")]
		public int Width
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.width;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Negative widths clamp to 0, the default; for example, -5 is stored as 0.
				if(value<0) value = 0;
				if(this.width != value)
				{
					this.width = value;
					if(this.owner!=null)
					{
						// Width and RightToLeftLayout pass true to SetUpdateRegion, while Enabled
						// and Selected pass false.
						this.owner.SetUpdateRegion("ItemWidthChanged", true);
					}
				}
			}
		}

		/// <summary>
		/// 获取或设置一个值，该值指示是否将Item从右到左排列，false：从左到右排列(默认)；true：从右到左排列。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(false)]
		[Description("获取或设置一个值，该值指示是否将Item从右到左排列，false：从左到右排列(默认)；true：从右到左排列。")]
		public bool RightToLeftLayout
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.rightToLeftLayout;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.rightToLeftLayout != value)
				{
					this.rightToLeftLayout = value;
					if(this.owner!=null)
					{
						this.owner.SetUpdateRegion("ItemRightToLetLayoutChanged", true);
					}
				}
			}
		}
		/// <summary>
		/// 获取或设置一个值，该值指示Item是否可以对用户交互作出响应。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(true)]
		[Description("获取或设置一个值，该值指示Item是否可以对用户交互作出响应。")]
		public bool Enabled
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.enabled;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.enabled != value)
				{
					this.enabled = value;
					if(this.owner!=null)
					{
						this.owner.SetUpdateRegion("ItemEnabledChanged",false);
					}
				}
			}
		}
		/// <summary>
		/// 获取或设置当鼠标指针悬停于 Item 之上时显示的文本。
		/// </summary>
		[Category("Gy")]
		[DefaultValue("")]
		[Description("获取或设置当鼠标指针悬停于 Item 之上时显示的文本。")]
		public string ToolTipText
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.toolTipText;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if( this.toolTipText != value)
				{
					// Only stored; the owner is not notified.
					this.toolTipText = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置包含有关ToolbarItem补充数据的对象。
		/// </summary>
		[TypeConverter(typeof(StringConverter))]
		[Category("Gy")]
		[DefaultValue(null)]
		[Description("获取或设置包含有关ToolbarItem补充数据的对象。")]
		public object Tag
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.tag; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { this.tag = value; }
		}
		/// <summary>
		/// ToolbarItem的状态。
		/// </summary>
		[DefaultValue(ShowStates.Normal)]
		internal ShowStates StateToDraw
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.stateToDraw; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.stateToDraw != value)
				{
					this.stateToDraw = value;
					if(this.owner!=null)
					{
						// A selected item keeps its selected look under hover or press: the new
						// state is stored, but no repaint is requested.
						if(this.Selected && (value == ShowStates.Hover || value == ShowStates.Pressed))
							return;
						// SetFontChanged receives true for Hover and Pressed and false for any
						// other state, before the item's Bounds are invalidated.
						this.owner.SetFontChanged(value == ShowStates.Hover || value == ShowStates.Pressed);
						this.owner.Invalidate("ItemStateChanged", this.Bounds, false);
					}
				}
			}
		}
		
		/// <summary>
		/// 获取或设置当前ToolbarItem在客户区的矩形区域。
		/// </summary>
		internal Rectangle Bounds
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.bounds; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { this.bounds = value; }
		}
		/// <summary>
		/// 初始化 ToolbarItem 类的新实例。
		/// </summary>
		[Description("初始化 ToolbarItem 类的新实例。")]
		[MethodImpl(MethodImplOptions.NoInlining)]
		public ToolbarItem()
		{
			// Of the fields, only enabled is given a default here, matching its
			// DefaultValue(true); the drawing rectangles start empty.
			this.enabled = true;
			this.regionBmp = Rectangle.Empty;
			this.regionCaption = Rectangle.Empty;
		}

		/// <summary>
		/// 实现对 IDisposable 接口的标准化支持，用于释放对象所使用的资源。
		/// </summary>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Dispose()
		{
			Dispose(true);
			// Runs the virtual Dispose(true) so subclasses can release their resources, then skips
			// finalization for this object.
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// 返回表示当前对象的字符串。
		/// </summary>
		/// <returns>Item的文本。</returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override string ToString()
		{
			// A null Text formats as an empty string, which leaves just the prefix.
			return string.Format("Toolbar.ToolbarItem: {0}", this.Text);
		}

		/// <summary>
		/// 释放由 ToolbarItem 使用的资源。
		/// </summary>
		/// <param name="disposing">
		/// 一个值，该值指示是否释放了托管资源和非托管资源，或者是否只释放了非托管资源。
		/// 如果为 true，则这个方法所引用的对象都可以被其它的对象所引用。
		/// </param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		protected virtual void Dispose(bool disposing)
		{
		}
	}
}

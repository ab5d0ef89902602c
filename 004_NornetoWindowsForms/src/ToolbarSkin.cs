/*
 * Groups the color settings a Toolbar uses for drawing: a paint style, four skins for the normal,
 * hover, pressed and disabled states, three ribbon color sets, and two alpha values for the
 * linear-gradient hover fill. Each skin or ribbon object is created on first read and receives
 * this skin's Owner. Owner should therefore be set before those getters run, because an object
 * created while Owner is null keeps a null owner. Replacing any of them through a setter stores
 * the new object as given, without changing its owner or repainting the Toolbar. Only PaintStyle
 * notifies the Toolbar, through SetUpdateRegion.
 */
#nullable disable
using System.Windows.Forms;
using System.ComponentModel;
using System.Security;
using System.Drawing.Design;
using System.Windows.Forms.Design;
using Norneto.Windows.Forms.Design;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// ToolbarSkin用于为Toolbar控件定义一套肤色系统。
	/// </summary>
	public class ToolbarSkin
	{
		private ButtonPaintStyle	paintStyle;
		private ToolbarSkinNormal	skinNormal;
		private ToolbarItemSkinHover	skinHover;
		private ToolbarItemSkinPressed	skinPressd;
		private ToolbarItemSkinDisabled	skinDisabled;
		private RibbonNormal		ribbonNormal;
		private RibbonHover			ribbonHover;
		private RibbonPressed		ribbonPressed;
		/// <summary>
		/// Alpha values run from 0 (fully transparent) to 255 (opaque); the setters store any int
		/// without a range check.
		/// </summary>
		private int					linearGradient_Alpha_Top;
		private int					linearGradient_Alpha_Bottom;
		/// <summary>
		/// Passed into every lazily created skin and ribbon object.
		/// </summary>
		private Toolbar				owner;

        /// <summary>
		/// 获取或设置ToolbarSkin所属的Toolbar控件。
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Toolbar Owner
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.owner; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { this.owner = value; }
		}
		
		/// <summary>
		/// 获取或设置ToolbarSkin的绘制方式。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(ButtonPaintStyle.Ribbon)]
		[Description("获取或设置ToolbarSkin的绘制方式。")]
		public ButtonPaintStyle PaintStyle
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.paintStyle;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.paintStyle != value)
				{
					this.paintStyle = value;
					// Requires a non-null Owner, because this call throws NullReferenceException
					// without one; assigning the current value skips the call.
					this.Owner.SetUpdateRegion("ToolbarSkinPaintStyleChanged", false);
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的肤色配置(通常状态时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(通常状态时)。")]
		public ToolbarSkinNormal SkinNormal
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				// Created on first read with the current Owner; if a setter stored null, the next
				// read creates a fresh default instance.
				if(this.skinNormal == null)
				{
					this.skinNormal = new ToolbarSkinNormal(this.Owner);
				}
				return this.skinNormal;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.skinNormal != value)
				{
					// The new object is kept as it is: its Owner is not replaced with this skin's
					// Owner, and the Toolbar is not repainted.
					this.skinNormal = value;
				}
			}
		}
        		
		/// <summary>
		/// 获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(鼠标悬停(热跟踪)时)。")]
		public ToolbarItemSkinHover SkinHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.skinHover == null)
				{
					// Same lazy creation as SkinNormal, bound to whatever Owner is set at this
					// moment.
					this.skinHover = new ToolbarItemSkinHover(this.Owner);
				}
				return this.skinHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.skinHover != value)
				{
					this.skinHover = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的肤色配置(鼠标或键盘按下时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(鼠标或键盘按下时)。")]
		public ToolbarItemSkinPressed SkinPressed
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.skinPressd == null)
				{
					// Same lazy creation as SkinNormal.
					this.skinPressd = new ToolbarItemSkinPressed(this.Owner);
				}
				return this.skinPressd;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.skinPressd != value)
				{
					this.skinPressd = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的肤色配置(不可用时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置控件的肤色配置(不可用时)。")]
		public ToolbarItemSkinDisabled SkinDisabled
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.skinDisabled == null)
				{
					// Same lazy creation as SkinNormal.
					this.skinDisabled = new ToolbarItemSkinDisabled(this.Owner);
				}
				return this.skinDisabled;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.skinDisabled != value)
				{
					this.skinDisabled = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置渐变色绘制的颜色配置(通常状态时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置渐变色绘制的颜色配置(通常状态时)。")]
		public RibbonNormal RibbonNormal
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.ribbonNormal == null)
				{
					// The ribbon color sets use the same lazy creation with the current Owner.
					this.ribbonNormal = new RibbonNormal(this.Owner);
				}
				return this.ribbonNormal;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.ribbonNormal != value)
				{
					this.ribbonNormal = value;
				}
			}
		}
		
		/// <summary>
		/// 获取或设置渐变色绘制的颜色配置(鼠标悬停(热跟踪)时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置渐变色绘制的颜色配置(鼠标悬停(热跟踪)时)。")]
		public RibbonHover RibbonHover
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.ribbonHover == null)
				{
					// Same lazy creation as RibbonNormal.
					this.ribbonHover = new RibbonHover(this.Owner);
				}
				return this.ribbonHover;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.ribbonHover != value)
				{
					this.ribbonHover = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置渐变色绘制的颜色配置(鼠标或键盘按下时)。
		/// </summary>
		[Category("Gy")]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
		[TypeConverter(typeof(ExpandableObjectConverter))]
		[Description("获取或设置渐变色绘制的颜色配置(鼠标或键盘按下时)。")]
		public RibbonPressed RibbonPressed
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				if(this.ribbonPressed == null)
				{
					// Same lazy creation as RibbonNormal.
					this.ribbonPressed = new RibbonPressed(this.Owner);
				}
				return this.ribbonPressed;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.ribbonPressed != value)
				{
					this.ribbonPressed = value;
				}
			}
		}

        
        /// <summary>
		/// 当ToolbarItem处于热跟踪状态，顶部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(50)]
		[Description("当ToolbarItem处于热跟踪状态，顶部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。")]
		public int LinearGradientAlphaTop
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.linearGradient_Alpha_Top; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Stored only; the Toolbar is not notified of the change.
				if (this.linearGradient_Alpha_Top != value)
				{
					this.linearGradient_Alpha_Top = value;
				}
			}
		}

		/// <summary>
		/// 当ToolbarItem处于热跟踪状态，底部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(150)]
		[Description("当ToolbarItem处于热跟踪状态，底部区域的透明度。值为255，该颜色不透明；0，该颜色是全透明。仅绘制方式为LinearGradient时用到。")]
		public int LinearGradientAlphaBottom
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.linearGradient_Alpha_Bottom; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.linearGradient_Alpha_Bottom != value)
				{
					this.linearGradient_Alpha_Bottom = value;
				}
			}
		}
		/// <summary>
		/// 初始化 ToolbarSkin 类的新实例。
		/// </summary>
		/// <param name="owner">ToolbarSkin所属的Toolbar控件。</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public ToolbarSkin(Toolbar owner)
		{
			// These values match the DefaultValue attributes (50 and 150), so the designer
			// serializes them only when they are changed.
			this.linearGradient_Alpha_Top = 50;
			this.linearGradient_Alpha_Bottom = 150;
			// Set last and read later by the lazy getters; no sub-objects are created here.
			this.Owner = owner;
		}

		/// <summary>
		/// 返回表示当前对象的字符串。
		/// </summary>
		/// <returns>一个包含ToolbarSkin对象的字符串。</returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override string ToString()
		{
			return "Toolbar.ToolbarSkin";
		}
	}
}

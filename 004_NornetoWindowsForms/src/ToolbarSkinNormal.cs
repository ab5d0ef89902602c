/*
 * Keeps the normal-state colors for a control: background, text, outer border and item border.
 * Changing the background or either border color repaints the whole owner through
 * Control.Invalidate, while the text color is copied to the owner's ForeColor instead. Every
 * setter does nothing when the new Color equals the stored one, and with a null owner a setter
 * only stores the value.
 */
#nullable disable
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Security;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// ToolbarSkinNormal用于定义Toolbar控件的通常肤色。
	/// </summary>
	public class ToolbarSkinNormal
	{
		private Color	backColor;
		private Color	textColor;
		private Color	borderColor;
		private Color	itemBorderColor;
		/// <summary>
		/// Typed as Control, so any control can own it; ToolbarSkin passes its Toolbar.
		/// </summary>
		private Control	owner;

        /// <summary>
		/// 获取或设置ToolbarSkinNormal所属的控件。
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get { return this.owner; }
			[MethodImpl(MethodImplOptions.NoInlining)]
			set { this.owner = value; }
		}

		/// <summary>
		/// 获取或设置控件的背景色(绘制方式SingleColor、LinearGradient有效)。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(typeof(Color), "Transparent")]
		[Description("获取或设置控件的背景色(绘制方式SingleColor、LinearGradient有效)。")]
		public Color BackColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.backColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				// Color equality also compares names: Color.Red and Color.FromArgb(255, 0, 0)
				// count as different, so such an assignment still repaints.
				if(this.backColor != value)
				{
					this.backColor = value;
					if(this.owner!=null) this.owner.Invalidate();
				}
			}
		}

		/// <summary>
		/// 获取或设置控件的前景色。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(typeof(Color), "21, 66, 139")]
		[Description("获取或设置控件的前景色。")]
		public Color ForeColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.textColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.textColor != value)
				{
					this.textColor = value;
					// The owner's ForeColor is written only when it differs, so an owner that
					// already shows this color is left untouched; the Control ForeColor setter
					// takes care of the repaint.
					if(this.owner!=null && this.owner.ForeColor != value) this.owner.ForeColor = value;
				}
			}
		}

		/// <summary>
		/// 获取或设置控件外边框的颜色。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(typeof(Color), "DarkGray")]
		[Description("获取或设置控件外边框的颜色。")]
		public Color BorderColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.borderColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.borderColor != value)
				{
					this.borderColor = value;
					if(this.owner!=null) this.owner.Invalidate();
				}
			}
		}
		/// <summary>
		/// 获取或设置控件外边框的颜色。
		/// </summary>
		[Category("Gy")]
		[DefaultValue(typeof(Color), "DarkGray")]
		[Description("获取或设置控件外边框的颜色。")]
		public Color ItemBorderColor
		{
			[MethodImpl(MethodImplOptions.NoInlining)]
			get
			{
				return this.itemBorderColor;
			}
			[MethodImpl(MethodImplOptions.NoInlining)]
			set
			{
				if(this.itemBorderColor != value)
				{
					this.itemBorderColor = value;
					if(this.owner!=null) this.owner.Invalidate();
				}
			}
		}
		/// <summary>
		/// 初始化 ToolbarSkinNormal 类的新实例。
		/// </summary>
		/// <param name="owner">ToolbarSkinNormal所属的控件。</param>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public ToolbarSkinNormal(Control owner)
		{
			// Each value matches its DefaultValue attribute, for example a text color of 21, 66,
			// 139, so unchanged colors are not serialized by the designer.
			this.backColor = Color.Transparent;
			this.textColor = Color.FromArgb(21, 66, 139);
			this.borderColor = Color.DarkGray;
			this.itemBorderColor = Color.DarkGray;
			// Owner is assigned after the colors, so setting these defaults neither invalidates
			// nor changes the owner.
			this.Owner = owner;
		}

		/// <summary>
		/// 返回表示当前对象的字符串。
		/// </summary>
		/// <returns>一个包含ToolbarSkinNormal对象的字符串。</returns>
		[MethodImpl(MethodImplOptions.NoInlining)]
		public override string ToString()
		{
			return "Toolbar.ToolbarSkinNormal";
		}
	}
}

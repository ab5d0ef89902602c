/*
 * Holds the colors a CheckBox-like control uses when disabled: the text color, plus the tick box's
 * fill, mark and border. Each color setter stores a changed value and calls Invalidate on the
 * owning control so it repaints with the new color. Assigning the same color does nothing. The
 * owner is passed to the constructor and can be replaced or cleared later; with a null owner,
 * setters still store the value but skip the repaint.
 */
using System.ComponentModel;
using System.Drawing;
// ReSharper disable RedundantDefaultMemberInitializer

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// CheckBox Disabled皮肤。
	/// </summary>
	public class CheckBoxSkinDisabled
	{
		/// <summary>
		/// 初始化CheckBoxSkinDisabled类的新实例。
		/// </summary>
		/// <param name="owner">CheckBox控件。</param>
		public CheckBoxSkinDisabled(System.Windows.Forms.Control owner)
		{
			// Fields are assigned directly rather than through the properties, so construction
			// never invalidates the owner. Each starting value must match its DefaultValue
			// attribute, or the designer will treat it as changed.
			this.foreColor = Color.DimGray;
			this.backColorTick = Color.FromArgb( 197, 197, 197);
			this.foreColorTick = Color.DarkGray;
			this.borderColorTick = Color.DarkGray;
			this.Owner = owner;
		}

		private System.Drawing.Color foreColor;
		private System.Drawing.Color backColorTick;
		private System.Drawing.Color foreColorTick;
		private System.Drawing.Color borderColorTick;
		/// <summary>
		/// Held by reference only; replacing it neither repaints the old or new control nor copies
		/// any colors to it.
		/// </summary>
		private System.Windows.Forms.Control owner = null;

		/// <summary>
		/// 获取或设置此皮肤所属的CheckBox控件。
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public System.Windows.Forms.Control Owner
		{
			set
			{
				this.owner = value;
			}
			get
			{
				return this.owner;
			}
		}


		/// <summary>
		/// 获取或设置控件的前景色。
		/// </summary>
		[Description("获取或设置控件的前景色。")]
		[DefaultValue( typeof( Color), "DimGray")]
		[Category("Norneto")]
		public System.Drawing.Color ForeColor
		{
			set
			{
				// The equality check avoids a needless repaint when a designer or caller reassigns
				// the current color.
				if( this.foreColor != value)
				{
					this.foreColor = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.foreColor;
			}
		}

		/// <summary>
		/// 获取或设置控件选定标记的背景色。
		/// </summary>
		[Description("获取或设置控件选定标记的背景色。")]
		[DefaultValue( typeof( Color), "197, 197, 197")]
		[Category("Norneto")]
		public System.Drawing.Color BackColorTick
		{
			set
			{
				if( this.backColorTick != value)
				{
					this.backColorTick = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.backColorTick;
			}
		}

		/// <summary>
		/// 获取或设置控件选定标记的前景色。
		/// </summary>
		[Description("获取或设置控件选定标记的前景色。")]
		[DefaultValue( typeof( Color), "DarkGray")]
		[Category("Norneto")]
		public System.Drawing.Color ForeColorTick
		{
			set
			{
				if( this.foreColorTick != value)
				{
					this.foreColorTick = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.foreColorTick;
			}
		}

		/// <summary>
		/// 获取或设置控件的边框颜色。
		/// </summary>
		[Description("获取或设置控件的边框颜色。")]
		[DefaultValue( typeof( Color), "DarkGray")]
		[Category("Norneto")]
		public System.Drawing.Color BorderColorTick
		{
			set
			{
				if( this.borderColorTick != value)
				{
					this.borderColorTick = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.borderColorTick;
			}
		}


		/// <summary>
		/// 返回表示CheckBoxSkinDisabled的字符串。
		/// </summary>
		public override string ToString()
		{
			// A fixed name, independent of the current colors.
			return "CheckBoxSkinDisabled";
		}
	}
}

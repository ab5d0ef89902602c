/*
 * Holds the colors a CheckBox-like control uses in its ordinary state: the control background, the
 * text, the tick box fill for unchecked and checked, the mark color when checked, and the tick
 * border. Most setters store a changed value and invalidate the owning control to repaint it.
 * ForeColor differs: instead of invalidating, it copies the new color onto the owner's own
 * ForeColor, so the control's text color follows this skin. As in the other skins, an unchanged
 * color or a missing owner skips the side effect.
 */
using System.ComponentModel;
using System.Drawing;
// ReSharper disable RedundantDefaultMemberInitializer

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// CheckBox Normal皮肤。
	/// </summary>
	public class CheckBoxSkinNormal
	{
		/// <summary>
		/// 初始化CheckBoxSkinNormal类的新实例。
		/// </summary>
		/// <param name="owner">CheckBox控件。</param>
		public CheckBoxSkinNormal(System.Windows.Forms.Control owner)
		{
			// Only the fields are set here, so the owner's ForeColor is not changed to DimGray at
			// construction. The owner picks up this color only when the ForeColor property is
			// assigned later.
			this.backColor = SystemColors.Control;
			this.foreColor = Color.DimGray;
			this.backColorTickUnchecked = Color.White;
			// The checked fill and the border share 52, 188, 223, a slightly darker blue than the
			// hover skin's 89, 202, 230.
			this.backColorTickChecked = Color.FromArgb( 52, 188, 223);
			this.foreColorTickChecked = Color.White;
			this.borderColorTick = Color.FromArgb( 52, 188, 223);
			this.Owner = owner;
		}

		private System.Drawing.Color backColor;
		private System.Drawing.Color foreColor;
		private System.Drawing.Color backColorTickUnchecked;
		private System.Drawing.Color backColorTickChecked;
		private System.Drawing.Color foreColorTickChecked;
		private System.Drawing.Color borderColorTick;
		private System.Windows.Forms.Control owner = null;

		/// <summary>
		/// 获取或设置此皮肤所属的CheckBox控件。
		/// </summary>
		[System.ComponentModel.Browsable(false)]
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
		/// 获取或设置控件的背景色。
		/// </summary>
		[Description("获取或设置控件的背景色。")]
		[DefaultValue( typeof( Color), "Control")]
		[Category("Norneto")]
		public System.Drawing.Color BackColor
		{
			set
			{
				// Like the tick colors, a new background only invalidates the owner; it is not
				// copied to Owner.BackColor.
				if( this.backColor != value)
				{
					this.backColor = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.backColor;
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
				if( this.foreColor != value)
				{
					this.foreColor = value;
					// Pushes the value into Control.ForeColor instead of calling Invalidate. The
					// second comparison skips the owner's setter when the owner already holds that
					// color.
					if( this.Owner != null && this.Owner.ForeColor != value)
					{
						// If code changes Owner.ForeColor directly, this field is not updated, so
						// the two can differ until this setter runs again with a new value.
						this.Owner.ForeColor = value;
					}
				}
			}
			get
			{
				return this.foreColor;
			}
		}

		/// <summary>
		/// 获取或设置控件选定标记的背景色(Unchecked状态)。
		/// </summary>
		[Description("获取或设置控件选定标记的背景色(Unchecked状态)。")]
		[DefaultValue( typeof( Color), "White")]
		[Category("Norneto")]
		public System.Drawing.Color BackColorTickUnchecked
		{
			set
			{
				if( this.backColorTickUnchecked != value)
				{
					this.backColorTickUnchecked = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.backColorTickUnchecked;
			}
		}

		/// <summary>
		/// 获取或设置控件选定标记的背景色(Checked状态)。
		/// </summary>
		[Description("获取或设置控件选定标记的背景色(Checked状态)。")]
		[DefaultValue( typeof( Color), "52, 188, 223")]
		[Category("Norneto")]
		public System.Drawing.Color BackColorTickChecked
		{
			set
			{
				if( this.backColorTickChecked != value)
				{
					this.backColorTickChecked = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.backColorTickChecked;
			}
		}

		/// <summary>
		/// 获取或设置控件选定标记的前景色(Checked状态)。
		/// </summary>
		[Description("获取或设置控件选定标记的前景色(Checked状态)。")]
		[DefaultValue( typeof( Color), "White")]
		[Category("Norneto")]
		public System.Drawing.Color ForeColorTickChecked
		{
			set
			{
				if( this.foreColorTickChecked != value)
				{
					this.foreColorTickChecked = value;
					if( this.Owner != null)
					{
						this.Owner.Invalidate();
					}
				}
			}
			get
			{
				return this.foreColorTickChecked;
			}
		}

		/// <summary>
		/// 获取或设置控件的边框颜色。
		/// </summary>
		[Description("获取或设置控件的边框颜色。")]
		[DefaultValue( typeof( Color), "52, 188, 223")]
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
		/// 返回表示CheckBoxSkinNormal的字符串。
		/// </summary>
		public override string ToString()
		{
			return "CheckBoxSkinNormal";
		}
	}
}

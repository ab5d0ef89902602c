/*
 * Holds the colors a CheckBox-like control uses while the pointer hovers over it: the text color,
 * the tick box fill for the unchecked and checked states, the mark color when checked, and the
 * tick border. Every color setter stores a changed value and invalidates the owning control so it
 * repaints. An equal value or a null owner skips the repaint. Owner is hidden from the property
 * grid and from designer serialization, so it must be supplied through the constructor or set in
 * code.
 */
using System.ComponentModel;
using System.Drawing;
// ReSharper disable RedundantDefaultMemberInitializer

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// CheckBox Hover皮肤。
	/// </summary>
	public class CheckBoxSkinHover
	{
		/// <summary>
		/// 初始化CheckBoxSkinHover类的新实例。
		/// </summary>
		/// <param name="owner">CheckBox控件。</param>
		public CheckBoxSkinHover(System.Windows.Forms.Control owner)
		{
			// SystemColors.ControlText follows the Windows theme, matching the "ControlText" name
			// in the DefaultValue attribute rather than a fixed RGB value.
			this.foreColor = SystemColors.ControlText;
			this.backColorTickUnchecked = Color.AliceBlue;
			this.backColorTickChecked = Color.FromArgb( 89, 202, 230);
			this.foreColorTickChecked = Color.White;
			// The border starts as the same 89, 202, 230 as the checked fill, but the two are
			// stored separately and can diverge.
			this.borderColorTick = Color.FromArgb( 89, 202, 230);
			this.Owner = owner;
		}

		private System.Drawing.Color foreColor;
		private System.Drawing.Color backColorTickUnchecked;
		private System.Drawing.Color backColorTickChecked;
		private System.Drawing.Color foreColorTickChecked;
		private System.Drawing.Color borderColorTick;
		/// <summary>
		/// The skin does not own this control; it is used only as the target of Invalidate calls.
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
		[DefaultValue( typeof( Color), "ControlText")]
		[Category("Norneto")]
		public System.Drawing.Color ForeColor
		{
			set
			{
				// Color's == operator also compares the color's name, so Color.White and
				// FromArgb(255, 255, 255) count as different and still trigger a repaint.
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
		/// 获取或设置控件选定标记的背景色(Unchecked状态)。
		/// </summary>
		[Description("获取或设置控件选定标记的背景色(Unchecked状态)。")]
		[DefaultValue( typeof( Color), "AliceBlue")]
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
		[DefaultValue( typeof( Color), "89, 202, 230")]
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
		[DefaultValue( typeof( Color), "89, 202, 230")]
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
		/// 返回表示CheckBoxSkinHover的字符串。
		/// </summary>
		public override string ToString()
		{
			// Returns the fixed type name, whatever colors are set.
			return "CheckBoxSkinHover";
		}
	}
}

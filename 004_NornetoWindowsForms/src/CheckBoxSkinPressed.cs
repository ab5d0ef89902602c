/*
 * Holds the one color setting a CheckBox-like control uses while pressed: its text color, which
 * defaults to DarkCyan. Setting a different color stores it and invalidates the owning control so
 * it repaints. An equal color or a null owner leaves the control untouched.
 */
using System.ComponentModel;
using System.Drawing;
// ReSharper disable RedundantDefaultMemberInitializer

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// CheckBox Pressed皮肤。
	/// </summary>
	public class CheckBoxSkinPressed
	{
		/// <summary>
		/// 初始化CheckBoxSkinPressed类的新实例。
		/// </summary>
		/// <param name="owner">CheckBox控件。</param>
		public CheckBoxSkinPressed(System.Windows.Forms.Control owner)
		{
			// Set on the field directly, so construction does not invalidate the owner; keep this
			// value in step with the DefaultValue attribute below.
			this.foreColor = Color.DarkCyan;
			this.Owner = owner;
		}

		private System.Drawing.Color foreColor;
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
		[DefaultValue( typeof( Color), "DarkCyan")]
		[Category("Norneto")]
		public System.Drawing.Color ForeColor
		{
			set
			{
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
		/// 返回表示CheckBoxSkinPressed的字符串。
		/// </summary>
		public override string ToString()
		{
			return "CheckBoxSkinPressed";
		}
	}
}

/*
 * Holds the normal-state colors for a button. The back and border setters invalidate the owner,
 * while the fore color setter copies the new value onto the owner's own ForeColor. Without an
 * owner, the setters only store the value.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Norneto.Windows.Forms
{
	public class ButtonSkinNormal
	{

		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner
		{
			get;
			set;
		}

		[DefaultValue(typeof(Color), "White")]
		[Category("Norneto")]
		[Description("获取或设置控件的背景色(绘制方式SingleColor、LinearGradient有效)。")]
		public Color BackColor
		{
			get { return _BackColor; }
			set
			{
				if (_BackColor != value)
				{
					_BackColor = value;
					if (Owner != null)
						Owner.Invalidate();
				}
			}
		}

		Color _BackColor;

		[DefaultValue(typeof(Color), "DimGray")]
		[Category("Norneto")]
		[Description("获取或设置控件的前景色。")]
		public Color ForeColor
		{
			get { return _ForeColor; }
			set
			{
				if (_ForeColor != value)
				{
					_ForeColor = value;
					// Unlike the other skin classes, the normal fore color is pushed onto the
					// owner control. The extra comparison skips the assignment when the owner
					// already has that color.
					if (Owner != null && Owner.ForeColor != value)
						Owner.ForeColor = value;
				}
			}
		}

		Color _ForeColor;

		[DefaultValue(typeof(Color), "DarkGray")]
		[Category("Norneto")]
		[Description("获取或设置控件外边框的颜色。")]
		public Color BorderColor
		{
			get { return _BorderColor; }
			set
			{
				if (_BorderColor != value)
				{
					_BorderColor = value;
					if (Owner != null)
						Owner.Invalidate();
				}
			}
		}

		Color _BorderColor;

		/// <param name="owner"></param>
		public ButtonSkinNormal(Control owner)
		{

			// Starting colors equal the DefaultValue attributes, so the designer can tell an
			// untouched value from a changed one.
			_BackColor = Color.White;

			_ForeColor = Color.DimGray;

			_BorderColor = Color.DarkGray;

			Owner = owner;

		}

		public override string ToString()
		{
			return "控件的普通状态的皮肤属性。";
		}

	}//class

}//namespace

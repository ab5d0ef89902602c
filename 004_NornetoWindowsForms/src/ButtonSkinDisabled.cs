/*
 * Holds the colors a button uses while disabled. Each setter stores a changed value and, when an
 * owner control is set, invalidates it so it repaints with the new color.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Norneto.Windows.Forms
{
	public class ButtonSkinDisabled
	{

		/// <summary>
		/// Hidden from the property grid and from designer serialization, so only code assigns it.
		/// </summary>
		[Browsable(false)]
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public Control Owner
		{
			get;
			set;
		}

		[DefaultValue(typeof(Color), "197, 197, 197")]
		[Category("Norneto")]
		[Description("获取或设置控件的背景色。")]
		public Color BackColor
		{
			get { return _BackColor; }
			set
			{
				// Assigning an equal color returns without invalidating, which avoids needless
				// repaints.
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
					if (Owner != null)
						Owner.Invalidate();
				}
			}
		}

		Color _ForeColor;

		[DefaultValue(typeof(Color), "DarkGray")]
		[Category("Norneto")]
		[Description("获取或设置控件边框的颜色。")]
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

		/// <param name="owner">父控件</param>
		public ButtonSkinDisabled(Control owner)
		{

			// These starting values match the DefaultValue attributes, so the designer treats them
			// as defaults and does not write them into generated code.
			_BackColor = Color.FromArgb(197, 197, 197);

			_ForeColor = Color.DimGray;

			_BorderColor = Color.DarkGray;

			Owner = owner;

		}

		public override string ToString()
		{
			return "控件的禁用状态的皮肤属性。";
		}

	}//class

}//namespace

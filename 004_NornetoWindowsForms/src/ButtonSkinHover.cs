/*
 * Holds the back and fore colors for the hover state. Each setter stores a changed color and
 * invalidates the owner, if one is set, so the next paint uses it.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Norneto.Windows.Forms
{
	public class ButtonSkinHover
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
				// Equal values are ignored, so setting the current color causes no repaint.
				if (_BackColor != value)
				{
					_BackColor = value;
					if (Owner != null)
						Owner.Invalidate();
				}
			}
		}

		Color _BackColor;

		[DefaultValue(typeof(Color), "DarkCyan")]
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

		/// <param name="owner"></param>
		public ButtonSkinHover(Control owner)
		{

			// Must stay in step with the DefaultValue attributes above, which tell the designer
			// which values need no serialization.
			_BackColor = Color.White;

			_ForeColor = Color.DarkCyan;

			Owner = owner;

		}

		public override string ToString()
		{
			return "控件的活动状态的皮肤属性。";
		}

	}//class

}//namespace

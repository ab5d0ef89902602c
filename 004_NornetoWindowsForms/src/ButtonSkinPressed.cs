/*
 * Holds the back and fore colors used while a button is being pressed. Changing either color
 * invalidates the owner, when present, to trigger a repaint.
 */
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Norneto.Windows.Forms
{
	public class ButtonSkinPressed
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
				// Only a real change is stored and repainted.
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
		public ButtonSkinPressed(Control owner)
		{

			// These defaults mirror the DefaultValue attributes; changing one without the other
			// makes the designer serialize or reset to a mismatched color.
			_BackColor = Color.White;

			_ForeColor = Color.DarkCyan;

			Owner = owner;

		}

		public override string ToString()
		{
			return "控件的正在单击状态的皮肤属性。";
		}

	}//class

}//namespace

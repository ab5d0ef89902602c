/*
 * Defines what an owner exposes to a text box base: font, colors, enabled state and a repaint
 * request.
 */
using System.Drawing;

namespace Norneto.Windows.Forms
{
	public interface ITextBoxBaseOwner
	{
		Font Font
		{
			get;
			set;
		}

		Color ForeColor
		{
			get;
			set;
		}

		Color SkinBackColor
		{
			get;
			set;
		}

		bool Enabled
		{
			get;
			set;
		}

		void Invalidate();
	}
}

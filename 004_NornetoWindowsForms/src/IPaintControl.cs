/*
 * Declares one paint method that takes a flag and WinForms paint event arguments.
 */
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	public interface IPaintControl
	{
		void PaintControl(bool isPaintSelf, PaintEventArgs e);
	}
}

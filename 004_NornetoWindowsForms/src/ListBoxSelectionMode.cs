/*
 * Selection modes are numbered from 1, so the default value 0 matches no member.
 */
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
	public enum ListBoxSelectionMode
	{
		One = 1,
		MultiSimple = 2
	}
}

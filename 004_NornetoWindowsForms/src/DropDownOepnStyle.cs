/*
 * Four drop-down open styles; DropDownButton, as 0, is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum DropDownOepnStyle
	{
		DropDownButton,
		Click,
		DoubleClick,
		GotFocus
	}
}

/*
 * Three up-down button layouts; None is 0, the default.
 */
namespace Norneto.Windows.Forms
{
	public enum UpDownButtonLayoutStyle
	{
		None,
		UpDown,
		LeftRight
	}
}

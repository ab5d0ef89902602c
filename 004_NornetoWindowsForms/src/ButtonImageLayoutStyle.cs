/*
 * Three button image layouts; None is 0, so it is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ButtonImageLayoutStyle
	{
		None,
		Top,
		Left
	}
}

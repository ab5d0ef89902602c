/*
 * Five image locations; None is 0, so it is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ImageLocation
	{
		None,
		Left,
		Right,
		Top,
		Bottom
	}
}

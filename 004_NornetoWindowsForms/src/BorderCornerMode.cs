/*
 * Enumerates six border corner modes; None is 0, the default.
 */
namespace Norneto.Windows.Forms
{
	public enum BorderCornerMode
	{
		None,
		All,
		Left,
		Right,
		Top,
		Bottom
	}
}

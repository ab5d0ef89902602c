/*
 * Two tab selected flag placements; Top is 0, the default.
 */
namespace Norneto.Windows.Forms
{
	public enum TabSelectedFlagStyle
	{
		Top,
		Bottom
	}
}

/*
 * Lists three background fill styles; SingleColor is 0, the default.
 */
namespace Norneto.Windows.Forms
{
	public enum BackgroundPaintStyle
	{
		SingleColor,
		LinearGradient1,
		LinearGradient2
	}
}

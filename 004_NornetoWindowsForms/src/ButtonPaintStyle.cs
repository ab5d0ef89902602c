/*
 * Three button paint styles; Ribbon comes first, so it is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ButtonPaintStyle
	{
		Ribbon,
		SingleColor,
		LinearGradient
	}
}

/*
 * Seven group box text layouts, valued 0 to 6; Custom is last.
 */
namespace Norneto.Windows.Forms
{
	public enum GroupBoxTextLayoutStyle
	{
		Lelf,
		Center,
		Right,
		CaptionLelf,
		CaptionCenter,
		CaptionRight,
		Custom
	}
}

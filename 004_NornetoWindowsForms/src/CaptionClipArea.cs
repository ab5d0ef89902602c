/*
 * Two caption clip choices; Caption comes first, so it is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum CaptionClipArea
	{
		Caption,
		None
	}
}

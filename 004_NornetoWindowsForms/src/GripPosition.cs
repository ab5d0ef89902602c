/*
 * Grip corners use the distinct bits 1, 2, 4 and 8, with None as 0.
 */
namespace Norneto.Windows.Forms
{
	public enum GripPosition
	{
		None = 0,
		LeftTop = 1,
		LeftBottom = 2,
		RightTop = 4,
		RightBottom = 8
	}
}

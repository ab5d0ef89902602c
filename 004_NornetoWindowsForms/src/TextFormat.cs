/*
 * Text formats take explicit values 1, 2, 3, 4 and 6; neither 0 nor 5 names a member.
 */
namespace Norneto.Windows.Forms
{
	public enum TextFormat
	{
		MultilineEllipsis = 4,
		Multiline = 2,
		SingleLine = 1,
		SingleLineEllipsis = 3,
		DirectionVertical = 6
	}
}

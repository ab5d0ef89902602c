/*
 * Fifteen control shapes in declaration order, values 0 to 14, with None as 0 and the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ControlShapeStyle
	{
		None,
		Triangle1,
		Triangle2,
		Triangle3,
		Triangle4,
		Diamond,
		Ladder1,
		Ladder2,
		Ladder3,
		Ladder4,
		Parallelogram1,
		Parallelogram2,
		FanShaped,
		Start,
		Hexagon
	}
}

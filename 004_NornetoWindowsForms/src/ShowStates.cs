/*
 * Four display states with explicit values 0 to 3; Normal is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ShowStates
	{
		Normal = 0,
		Hover = 1,
		Pressed = 2,
		Selected = 3
	}
}

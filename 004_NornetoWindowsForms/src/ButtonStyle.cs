/*
 * Three button styles; Normal, valued 0, is the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ButtonStyle
	{
		Normal,
		SwitchButton,
		RadioButton
	}
}

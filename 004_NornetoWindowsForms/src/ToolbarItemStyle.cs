/*
 * Two toolbar item styles with explicit values; Button is 0.
 */
namespace Norneto.Windows.Forms
{
	public enum ToolbarItemStyle
	{
		Button = 0,
		RadioButton = 1
	}
}

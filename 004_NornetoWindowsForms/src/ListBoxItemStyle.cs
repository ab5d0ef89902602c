/*
 * Two list box item styles; SubItem is 0, the default.
 */
namespace Norneto.Windows.Forms
{
	public enum ListBoxItemStyle
	{
		SubItem,
		TitleItem
	}
}

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// Why TextEditer.RefreshText is called by its item collection.
	/// </summary>
	internal enum TextEditer_RefreshTextModes
	{
		ReValidate,
		AddedNewItem,
		RemovedItem,
		ChangedItem
	}
}

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// The part of a FormBase that a change touches; SetFormStyle repaints that part.
	/// </summary>
	public enum FormStyle
	{
		Caption
	}
}

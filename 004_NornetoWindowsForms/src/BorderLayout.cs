/*
 * Bit flags choosing border sides, which combine with bitwise OR; All is 15, which is 1|2|4|8,
 * every side set.
 */
using System;

namespace Norneto.Windows.Forms
{
	[Flags]
	public enum BorderLayout
	{
		None = 0,
		Top = 1,
		Bottom = 2,
		Left = 4,
		Right = 8,
		All = 15
	}
}

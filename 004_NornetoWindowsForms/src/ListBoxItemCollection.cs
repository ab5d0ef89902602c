/*
 * Keeps an ordered list of ListBoxItem objects tied to one ListBox owner and redraws that owner
 * after every insert, remove, replace or clear. Inserts go through InsertItem, which gives each
 * item the owner, fills an empty Value in design mode with a generated numbered string, and sets
 * the item's display value before storing it. Disposal detaches the owner, then disposes and
 * clears the items.
 */
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using static frblUhOClY78B8N077.tXRO532ohCAJ29VbKe;

namespace Norneto.Windows.Forms;

public class ListBoxItemCollection : Collection<ListBoxItem>, IDisposable
{
	private ListBox _owner;

	[Browsable(false)]
	[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
	[Description("获取或设置相关联的 ListBox 控件。")]
	public ListBox Owner
	{
		[MethodImpl(MethodImplOptions.NoInlining)]
		get
		{
			return _owner;
		}
		[MethodImpl(MethodImplOptions.NoInlining)]
		set
		{
			_owner = value;
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public ListBoxItemCollection()
	{
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public ListBoxItemCollection(ListBox owner)
		: this()
	{
		Owner = owner;
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void Dispose()
	{
		Dispose(disposing: true);
		GC.SuppressFinalize(this);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected virtual void Dispose(bool disposing)
	{
		if (disposing)
		{
			// The owner is dropped first, so the Clear call below, which reaches ClearItems, skips
			// the redraw.
			if (Owner != null)
			{
				Owner = null;
			}
			for (int i = 0; i < Count; i++)
			{
				base[i].Dispose();
			}
			Clear();
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void AddRange(params ListBoxItem[] items)
	{
		InsertRange(Count, items);
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public void InsertRange(int index, params ListBoxItem[] items)
	{
		if (items.Length == 0)
		{
			return;
		}
		int num = index;
		ListBoxItem[] array = items;
		// Each item goes through the InsertItem override at a rising index, so the range keeps its
		// order; for example, index 2 with three items fills positions 2, 3 and 4.
		foreach (ListBoxItem item in array)
		{
			InsertItem(num, item);
			num++;
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void ClearItems()
	{
		base.ClearItems();
		if (Owner != null)
		{
			Owner.Invalidate(nqm0MxnY43(9446), true);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void InsertItem(int index, ListBoxItem item)
	{
		item.Owner = Owner;
		// Value is filled before the item is stored, so GetNewItemValue counts only the items
		// already present.
		if (Owner != null && Owner.IsDesignMode && PublicFuntion.IsNullValue(item.Value))
		{
			item.Value = GetNewItemValue();
		}
		item.SetDisplayValue();
		base.InsertItem(index, item);
		if (Owner != null)
		{
			Owner.Invalidate(nqm0MxnY43(9518), true);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void RemoveItem(int index)
	{
		base.RemoveItem(index);
		if (Owner != null)
		{
			Owner.Invalidate(nqm0MxnY43(9590), true);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	protected override void SetItem(int index, ListBoxItem item)
	{
		base.SetItem(index, item);
		if (Owner != null)
		{
			Owner.Invalidate(nqm0MxnY43(9658), true);
		}
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual ListBoxItem GetPriorItem(ListBoxItem item)
	{
		// IndexOf gives -1 for an item not in the list, so num is -2 and the result is null.
		int num = IndexOf(item) - 1;
		if (num < 0 || num >= Count)
		{
			return null;
		}
		return base[num];
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	public virtual ListBoxItem GetNextItem(ListBoxItem item)
	{
		// For an item not in the list, num becomes 0, so the first item is returned when the list
		// is not empty.
		int num = IndexOf(item) + 1;
		if (num < 0 || num >= Count)
		{
			return null;
		}
		return base[num];
	}

	[MethodImpl(MethodImplOptions.NoInlining)]
	private string GetNewItemValue()
	{
		bool flag = false;
		// Tries the nqm0MxnY43(850) string with suffixes 1 to Count against each item's Text and
		// returns the first unused one; with Texts ending in 1 and 3 and Count 2, suffix 2 is
		// returned.
		for (int i = 0; i < Count; i++)
		{
			string text = nqm0MxnY43(850) + (i + 1);
			flag = false;
			foreach (ListBoxItem item in this)
			{
				if (string.Compare(text, item.Text) == 0)
				{
					flag = true;
					break;
				}
			}
			if (!flag)
			{
				return text;
			}
		}
		// Every suffix up to Count is taken, so Count + 1 is used.
		return "" + nqm0MxnY43(850) + (Count + 1);
	}
}

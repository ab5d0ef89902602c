/*
 * Carries a list of ListBoxItem objects to event handlers; the list is stored by reference, so
 * handlers can still change its contents.
 */
using System;
using System.Collections.Generic;

namespace Norneto.Windows.Forms
{
    public class ListBoxItemEventArgs : EventArgs
    {
        private List<ListBoxItem> _Items;

        public List<ListBoxItem> Items
        {
            get { return _Items; }
        }
        public ListBoxItemEventArgs(List<ListBoxItem> items)
        {
            _Items = items;
        }
    }
}

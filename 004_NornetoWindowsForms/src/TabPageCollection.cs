using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 标签页面集合
    /// </summary>
    public class TabPageCollection : System.Collections.ObjectModel.Collection<TabPage>, IDisposable
    {
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description("获取或设置相关联的 TabControl 控件。")]
        public TabControl Owner { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="TabPageCollection"></see> class.
        /// </summary>
        public TabPageCollection()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="TabPageCollection"></see> class for the specified <see cref="TabControl"></see> control.
        /// </summary>
        /// <param name="owner">The <see cref="TabControl"></see> control that owns the <see cref="TabPage"></see>.</param>
        public TabPageCollection(TabControl owner)
        {
            this.Owner = owner;
        }

        /// <summary>
        /// 释放非托管资源
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// With disposing true, each page is disposed and the collection is emptied; with false,
        /// nothing is done.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Owner is cleared before the pages are disposed and cleared, so the Clear below
                // sends no "ClearItems" notice to the control.
                if (this.Owner != null) this.Owner = null;

                for (int i = 0; i < this.Count; i++)
                {
                    this[i].Dispose();
                }
                this.Clear();
            }
        }

        /// <summary>
        /// Copies the elements of the specified array to the end of the collection.
        /// </summary>
        /// <param name="items">An array of type <see cref="TabPage"></see> containing the objects to add to the collection.</param>
        public void AddRange(params TabPage[] items)
        {
            // Appending is an insert at Count, so AddRange takes the same per-page path.
            this.InsertRange(this.Count, items);
        }

        /// <summary>
        /// Copies the specified <see cref="TabPage"></see> array to the collection, beginning at the specified index.
        /// </summary>
        /// <param name="index">The zero-based index in the collection at which to start adding the new <see cref="TabPage"></see>.</param>
        /// <param name="items">An array of type <see cref="TabPage"></see> containing the objects to place in the collection.</param>
        public void InsertRange(int index, params TabPage[] items)
        {
            // An empty array returns early and sends no notice.
            if (items.Length == 0)
            {
                return;
            }

            // Each page is inserted one at a time through InsertItem, so owner assignment and
            // notices happen per page; items keep their array order starting at index.
            for (int i = index; i < (index + items.Length); i++)
            {
                this.InsertItem(i, items[i - index]);
            }
        }

        /// <summary>
        /// Removes all items from the collection.
        /// </summary>
        protected override void ClearItems()
        {
            base.ClearItems();

            // The control is notified only after the list is already empty.
            if (this.Owner != null) this.Owner.RefreshControl("ClearItems", true);
        }

        protected override void InsertItem(int index, TabPage item)
        {
            // The page gets its owner before it enters the list, so the control already sees it as
            // its own when UpdateTabPages runs.
            item.Owner = Owner;

            base.InsertItem(index, item);

            if (this.Owner != null)
            {
                this.Owner.UpdateDockPadding();
                // Only in design mode, and only when the page has a name but no title, does the
                // name become the title; titles already set are kept.
                if ((this.Owner.IsDesignMode && string.IsNullOrEmpty(item.Title)) && !string.IsNullOrEmpty(item.Name))
                {
                    item.Title = item.Name;
                }

                // The control is told of the insert only after the list and its page layout are
                // refreshed.
                this.Owner.RefreshControl("InsertItem", true);
            }
        }

        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            if (this.Owner != null) this.Owner.RefreshControl("RemoveItem", true);
        }

        protected override void SetItem(int index, TabPage item)
        {
            base.SetItem(index, item);
            if (this.Owner != null) this.Owner.RefreshControl("SetItem", true);
        }

        /// <summary>
        /// Returns the <see cref="TabPage"></see> that comes before the specified <see cref="TabPage"></see> in the collection.
        /// </summary>
        /// <param name="item">A <see cref="TabPage"></see>.</param>
        /// <returns>
        /// The <see cref="TabPage"></see> that comes before the specified <see cref="TabPage"></see> in the collection.
        /// </returns>
        public virtual TabPage GetPriorItem(TabPage item)
        {
            // For the first page the index becomes -1, and for a page not in the list it becomes
            // -2; both return null.
            var destIndex = this.IndexOf(item) - 1;

            if (destIndex < 0 || destIndex >= this.Count)
            {
                return default(TabPage);
            }
            else
            {
                return this[destIndex];
            }
        }

        /// <summary>
        /// Returns the <see cref="TabPage"></see> that comes after the specified <see cref="TabPage"></see> in the collection.
        /// </summary>
        /// <param name="item">A <see cref="TabPage"></see>.</param>
        /// <returns>
        /// The <see cref="TabPage"></see> that comes after the specified <see cref="TabPage"></see> in the collection.
        /// </returns>
        public virtual TabPage GetNextItem(TabPage item)
        {
            var destIndex = this.IndexOf(item) + 1;

            // For the last page the index equals Count, so null is returned.
            if (destIndex < 0 || destIndex >= this.Count)
            {
                return default(TabPage);
            }
            else
            {
                return this[destIndex];
            }
        }
    }
}

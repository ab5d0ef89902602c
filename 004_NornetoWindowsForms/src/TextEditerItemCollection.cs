/*
 * Keeps the ordered items of a TextEditer and links each inserted item to that editor. Every
 * insert, remove, replace or clear first changes the base list and then, if an owner is set, asks
 * it to refresh its text with a mode naming the kind of change. An item inserted without a name
 * gets the first free "ItemN" name. Disposal marks the collection disposed, drops the owner,
 * disposes each item and empties the list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// TextEditer的TextEditerItem集合类
    /// </summary>
    public class TextEditerItemCollection : Collection<TextEditerItem>, IDisposable
    {
        /// <summary>
        /// Set by Dispose(bool); ClearItems checks it so the clear done during disposal sends no
        /// refresh.
        /// </summary>
        private bool _disposed;
        private TextEditer _owner;

        /// <summary>
        /// 获取或设置相关联的 TextEditer 控件。
        /// </summary>
        [Browsable(false),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
        Description("获取或设置相关联的 TextEditer 控件。")]
        public TextEditer Owner
        {
            get { return this._owner; }
            set { this._owner = value; }
        }

        /// <summary>
        /// 构造函数
        /// </summary>
        public TextEditerItemCollection()
        { }

        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="owner">相关联的 TextEditer 控件</param>
        public TextEditerItemCollection(TextEditer owner)
            : this()
        {
            this.Owner = owner;
        }

        /// <summary>
        /// 释放
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 释放
        /// </summary>
        /// <param name="disposing">是否释放包含的托管资源</param>
        protected virtual void Dispose(bool disposing)
        {
            // Set before the clear below, so ClearItems sees the collection as disposed.
            this._disposed = true;
            if (disposing)
            {
                if (this.Owner != null)
                {
                    // With the owner gone, the Clear below reaches no editor either.
                    this.Owner = null;
                }
                // Each item still held is disposed before the list is emptied.
                for (int i = 0; i < this.Count; i++)
                {
                    this[i].Dispose();
                }
                this.Clear();
            }
        }

        /// <summary>
        /// 添加一组项到集合。
        /// </summary>
        /// <param name="items">一组要添加到集合的项。</param>
        public void AddRange(params TextEditerItem[] items)
        {
            // Appending is an insert at position Count.
            this.InsertRange(this.Count, items);
        }

        /// <summary>
        /// 将项插入指定索引处的集合。
        /// </summary>
        /// <param name="index">应插入 item 的从零开始的索引。</param>
        /// <param name="items">一组要添加到集合的项。</param>
        public void InsertRange(int index, params TextEditerItem[] items)
        {
            // An empty array leaves the collection unchanged and sends no refresh.
            if (items.Length == 0)
            {
                return;
            }
            // Each item goes through InsertItem, so naming, owner linking and a refresh happen
            // once per item. Inserting A and B at index 2 puts A at 2 and B at 3, keeping their
            // order.
            int i = index;
            foreach (TextEditerItem item in items)
            {
                this.InsertItem(i, item);
                i++;
            }
        }

        /// <summary>
        /// 移除集合中的所有项。
        /// </summary>
        protected override void ClearItems()
        {
            base.ClearItems();
            if (!this._disposed && (this.Owner != null)) { this.Owner.RefreshText(TextEditer_RefreshTextModes.ReValidate, true); }
        }

        /// <summary>
        /// 将项插入指定索引处的集合。
        /// </summary>
        /// <param name="index">应插入 item 的从零开始的索引。</param>
        /// <param name="item">要插入的对象。</param>
        protected override void InsertItem(int index, TextEditerItem item)
        {
            // The name is chosen before the item is added, so only the items already present count
            // as taken.
            if (string.IsNullOrEmpty(item.Name)) { item.Name = getNextSubName(); }
            // The item takes the collection's current owner, which may be null.
            item.Owner = this.Owner;
            base.InsertItem(index, item);
            if (this.Owner != null) { this.Owner.RefreshText(TextEditer_RefreshTextModes.AddedNewItem, true); }
        }

        /// <summary>
        /// 移除集合中指定索引处的项。
        /// </summary>
        /// <param name="index">要移除项的从零开始的索引。</param>
        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            if (this.Owner != null) { this.Owner.RefreshText(TextEditer_RefreshTextModes.RemovedItem, true); }
        }

        /// <summary>
        /// 用位于指定索引处的项替换该项。
        /// </summary>
        /// <param name="index">要替换项的从零开始的索引。</param>
        /// <param name="item">要在指定索引处存储的新值。 对于引用类型，该值可以为 null。</param>
        protected override void SetItem(int index, TextEditerItem item)
        {
            base.SetItem(index, item);
            // Sends the ChangedItem mode once the new item is stored.
            if (this.Owner != null) { this.Owner.RefreshText(TextEditer_RefreshTextModes.ChangedItem, true); }
        }

        /// <summary>
        /// 获取前一项
        /// </summary>
        /// <param name="item">TextEditerItem对象</param>
        /// <returns>TextEditerItem对象</returns>
        public virtual TextEditerItem GetPriorItem(TextEditerItem item)
        {
            // IndexOf gives -1 for an item not in the list, so i is -2 and null is returned; the
            // first item gives -1 and also null.
            int i = this.IndexOf(item) - 1;
            if ((i < 0) || (i >= this.Count))
            {
                return null;
            }
            return this[i];
        }

        /// <summary>
        /// 获取后一项
        /// </summary>
        /// <param name="item">TextEditerItem对象</param>
        /// <returns>TextEditerItem对象</returns>
        public virtual TextEditerItem GetNextItem(TextEditerItem item)
        {
            // For the last item i equals Count, so null is returned.
            int i = this.IndexOf(item) + 1;
            if ((i < 0) || (i >= this.Count))
            {
                return null;
            }
            return this[i];
        }

        #region 私有方法
        /// <summary>
        /// 获取新的子项名
        /// </summary>
        /// <returns>新的子项名</returns>
        private string getNextSubName()
        {
            string value;
            bool intail = false;
            // Tries Item1 up to ItemCount and returns the first name no current item uses, by a
            // case-sensitive string.Compare. With names Item1 and Item3 (Count 2), Item1 is taken
            // and Item2 is free, so "Item2" is returned.
            for (int i = 0; i < this.Count; i++)
            {
                value = "Item" + (i + 1).ToString();
                intail = false;
                foreach (TextEditerItem item in this)
                {
                    if (string.Compare(value, item.Name) == 0)
                    {
                        intail = true;
                        break;
                    }
                }
                if (!intail)
                {
                    return value;
                }
            }
            // Reached when Item1 to ItemCount are all taken, or when the list is empty, which
            // gives "Item1".
            return "Item" + (this.Count + 1).ToString();
        }
        #endregion
    }
}

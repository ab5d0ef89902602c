/*
 * Keeps an ordered list of CaptionItem objects tied to one FormBase and asks that form to redraw
 * whenever the list changes. Each insertion or replacement passes through the overridden
 * InsertItem or SetItem. This includes every element added through AddRange or InsertRange. Those
 * two overrides copy the collection's Owner onto the item before storing it, while removals and
 * clears only refresh the owner. Each kind of change calls Owner.Refrush with its own resource
 * string and false, and nothing is sent while Owner is null. Dispose detaches the owner, disposes
 * every item and then empties the list.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示CaptionItem集合。
    /// </summary>
    public class CaptionItemCollection : System.Collections.ObjectModel.Collection<CaptionItem>, IDisposable
    {
        #region Propreties

        /// <summary>
        /// Form that receives the Refrush calls and whose reference is copied into each inserted or
        /// replacing item. It may be null, in which case list changes happen without any redraw
        /// request.
        /// </summary>
        private FormBase _Owner;
        /// <summary>
        /// 获取或设置相关联的 FormBase 控件。
        /// </summary>
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description("获取或设置相关联的 FormBase 控件。")]
        public FormBase Owner
        {
            get
            {
                return _Owner;
            }
            set
            {
                _Owner = value;
            }
        }

        #endregion

        #region Constructors
        /// <summary>
        /// 初始化CaptionItemCollection类的新实例。
        /// </summary>
        public CaptionItemCollection()
        {
        }
        /// <summary>
        /// 初始化CaptionItemCollection类的新实例。
        /// </summary>
        public CaptionItemCollection(FormBase owner)
            : this()
        {
            Owner = owner;
        }
        #endregion

        #region Methods
        /// <summary>
        /// 释放该实例。对象一经释放，不可重复使用。
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
        /// <summary>
        /// 重载该函数，进行资源释放。
        /// </summary>
        /// <param name="disposing">是否释放托管资源。</param>
        protected virtual void Dispose(bool disposing)
        {
            // Clearing Owner first means the ClearItems override, reached through Clear below,
            // finds it null and sends no refresh.
            if (disposing)
            {
                if (Owner != null) Owner = null;
                // Items are disposed while still in the list, and the list is emptied only after
                // the loop, so indexes stay stable during it.
                for (int index = 0; index < this.Count; index++)
                {
                    this[index].Dispose();
                }
                this.Clear();
            }
        }
        /// <summary>
        /// 添加多个CaptionItem。
        /// </summary>
        public void AddRange(params CaptionItem[] items)
        {
            this.InsertRange(this.Count, items);
        }
        /// <summary>
        /// 在集合的指定索引位置插入多个CaptionItem。
        /// </summary>
        /// <param name="index">从零开始的索引，应从该位置开始插入。</param>
        /// <param name="items">要插入的CaptionItem数组。</param>
        public void InsertRange(int index, params CaptionItem[] items)
        {
            // An empty array returns at once, so AddRange() with no arguments changes nothing and
            // triggers no refresh.
            if (items.Length == 0) return;
            // Items go through InsertItem one at a time. For example, inserting three items at
            // index 1 places them at 1, 2 and 3 in the given order and causes three separate
            // refreshes.
            int currIndex = index;
            foreach (CaptionItem item in items)
            {
                InsertItem(currIndex, item);
                currIndex++;
            }
        }
        /// <summary>
        /// 从集合中移除所有元素。
        /// </summary>
        protected override void ClearItems()
        {
            base.ClearItems();
            if (Owner != null)
            {
                Owner.Refrush(ResourceStrings.Get(118), false);
            }
        }
        /// <summary>
        /// 将Caption插入指定索引处。
        /// </summary>
        /// <param name="index">从零开始的索引，应在该位置插入。</param>
        /// <param name="item">要插入的CaptionItem。</param>
        protected override void InsertItem(int index, CaptionItem item)
        {
            // The item is bound to this collection's owner (possibly null) before it is stored.
            item.Owner = Owner;
            base.InsertItem(index, item);
            if (Owner != null)
            {
                Owner.Refrush(ResourceStrings.Get(194), false);
            }
        }
        /// <summary>
        /// 移除指定索引处的Caption。
        /// </summary>
        /// <param name="index">要移除的CaptionItem索引。</param>
        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            if (Owner != null)
            {
                Owner.Refrush(ResourceStrings.Get(270), false);
            }
        }
        /// <summary>
        /// 用指定的图标按钮替换指定索引处的元素。
        /// </summary>
        /// <param name="index">要替换的图标按钮的从零开始的索引。</param>
        /// <param name="item">index 处的新图标按钮。</param>
        protected override void SetItem(int index, CaptionItem item)
        {
            item.Owner = Owner;
            base.SetItem(index, item);
            if (Owner != null)
            {
                Owner.Refrush(ResourceStrings.Get(346), false);
            }
        }
        /// <summary>
        /// 获取指定图标按钮的上一个CaptionItem。
        /// </summary>
        /// <param name="item">指定的CaptionItem。</param>
        /// <returns></returns>
        public virtual CaptionItem GetPriorItem(CaptionItem item)
        {
            // Example: for the first item, IndexOf gives 0, so index is -1 and null is returned.
            // An item not in the list gives -1, then -2, which also returns null.
            int index = IndexOf(item) - 1;
            if (index < 0 || index >= this.Count) return null;
            return this[index];
        }
        /// <summary>
        /// 获取指定图标按钮的下一个CaptionItem。
        /// </summary>
        /// <param name="item">CaptionItem对象。</param>
        /// <returns></returns>
        public virtual CaptionItem GetNextItem(CaptionItem item)
        {
            // An item not in the list gives IndexOf -1 and index 0, which the <= 0 test rejects.
            // The last item gives index Count, which is also rejected, so both return null.
            int index = IndexOf(item) + 1;
            if (index <= 0 || index >= this.Count) return null;
            return this[index];
        }
        #endregion
    }
}

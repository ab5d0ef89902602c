/*
 * An ordered list of ToolbarItem objects tied to a Toolbar owner, reporting each change to it.
 * Insert, remove, replace and clear go through the Collection<T> overrides, which call the owner's
 * AddVerify with "Insert", "Remove", "Set" or "Clear" after the base operation. Each inserted item
 * gets the owner assigned. In design mode, an item with empty text is named toolbarItemN by
 * GetNewText. Dispose disposes the items and empties the list.
 */
#region

using System;
using System.Collections.ObjectModel;
using System.ComponentModel;

#endregion

namespace Norneto.Windows.Forms
{
    public class ToolbarItemCollection : Collection<ToolbarItem>, IDisposable
    {
        #region Owner|相关联的 Toolbar 控件

        /// <summary>
        /// While this is null, changes to the list are not reported anywhere.
        /// </summary>
        private Toolbar owner;

        /// <summary>
        /// 相关联的 Toolbar 控件
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [Description("获取或设置相关联的 Toolbar 控件。")]
        public Toolbar Owner
        {
            get { return owner; }
            set { owner = value; }
        }

        #endregion

        public ToolbarItemCollection()
        { }

        public ToolbarItemCollection(Toolbar owner)
            : this()
        {
            Owner = owner;
        }

        /// <summary>
        /// 销毁对象
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// 销毁对象
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (Owner != null)
                {
                    // Owner is cleared before Clear runs, so the ClearItems override skips its
                    // AddVerify call during disposal.
                    Owner = null;
                }

                for (int i = 0; i < Count; i++)
                {
                    // Items are disposed while they are still in the list, and Clear afterwards
                    // removes them.
                    this[i].Dispose();
                }

                Clear();
            }
        }

        #region AddRange()

        /// <summary>
        /// 添加的新项
        /// </summary>
        public void AddRange(params ToolbarItem[] items)
        {
            InsertRange(Count, items);
        }

        /// <summary>
        ///  插入的新项
        /// </summary>
        public void InsertRange(int index, params ToolbarItem[] items)
        {
            // Items go to consecutive indexes starting at index, in array order: index 2 with [a,
            // b] puts a at 2 and b at 3. Each item passes through InsertItem, so the owner
            // receives one "Insert" report per item.
            if (items.Length == 0) return;

            int i = index;
            foreach (ToolbarItem item in items)
            {
                InsertItem(i, item);
                i++;
            }
        }

        #endregion

        #region ClearItems、InsertItem、RemoveItem、 SetItem

        /// <summary>
        /// 移除所有元素。
        /// </summary>
        protected override void ClearItems()
        {
            base.ClearItems();

            if (Owner != null)
            {
                Owner.AddVerify("Clear", true);
            }
        }

        /// <summary>
        /// 插入新项。
        /// </summary>
        protected override void InsertItem(int index, ToolbarItem item)
        {
            // Owner is assigned before naming and insertion, so GetNewText runs while the new item
            // is not yet counted or compared.
            item.Owner = Owner;

            if (Owner != null && Owner.IsDesignMode && string.IsNullOrEmpty(item.Text))
            {
                item.Text = GetNewText();
            }

            base.InsertItem(index, item);

            if (Owner != null)
            {
                Owner.AddVerify("Insert", true);
            }
        }

        /// <summary>
        /// 移除此 Toolbar 中处于指定索引处的项。
        /// </summary>
        protected override void RemoveItem(int index)
        {
            base.RemoveItem(index);
            if (Owner != null)
            {
                Owner.AddVerify("Remove", true);
            }
        }

        /// <summary>
        /// 替换指定的 Toolbar 项。
        /// </summary>
        protected override void SetItem(int index, ToolbarItem item)
        {
            base.SetItem(index, item);
            if (Owner != null)
            {
                Owner.AddVerify("Set", true);
            }
        }

        #endregion
        
        #region GetPriorItem | GetNextItem

        /// <summary>
        /// 获取给定项的上一个项。
        /// </summary>
        public virtual ToolbarItem GetPriorItem(ToolbarItem item)
        {
            // The first item has no prior item and the last item has no next one; both cases
            // return null.
            int index = IndexOf(item) - 1;
            if (index < 0 || index >= Count) return null;

            return this[index];
        }

        /// <summary>
        /// 获取给定项的下一个项
        /// </summary>
        public virtual ToolbarItem GetNextItem(ToolbarItem item)
        {
            int index = IndexOf(item) + 1;
            if (index < 0 || index >= Count) return null;

            return this[index];
        }

        #endregion

        /// <summary>
        /// 创建一个新 Text
        /// </summary>
        private string GetNewText()
        {
            // Candidate names run from toolbarItem1 to toolbarItemCount, and the first name no
            // item uses is returned; if all are taken, the next number is used. For example, items
            // "toolbarItem1" and "toolbarItem3" give "toolbarItem2", and an empty list gives
            // "toolbarItem1".
            string strText;
            bool flag = false;
            for (int i = 0; i < Count; i++) 
            {
                strText = "toolbarItem" + (i + 1).ToString();
                flag = false;
                foreach (ToolbarItem item in this)
                {
                    if (string.Compare(strText, item.Text) == 0)
                    {
                        flag = true;
                        break;
                    }
                }
                if (!flag) return strText;
            }
            return "toolbarItem" + (Count + 1).ToString();
        }
    }
}

/*
 * Carries the clicked toolbar item to click-event handlers. The item is fixed when the object is
 * constructed and can only be read afterwards.
 */
using System;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 提供工具栏单击事件的数据。
    /// </summary>
    public class ToolbarItemClickEventArgs : EventArgs
    {
        private ToolbarItem m_Item;

        /// <summary>
        /// 获取单击的工具栏元素。
        /// </summary>
        public ToolbarItem Item
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return this.m_Item;
            }
        }

        /// <summary>
        /// 初始化<see cref="ToolbarItemClickEventArgs"/>类的新实例。
        /// </summary>
        /// <param name="item">绑定的工具栏元素。</param>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public ToolbarItemClickEventArgs(ToolbarItem item)
            : base()
        {
            // The item is stored as given, with no null check, so Item returns null if the event
            // is raised with a null item.
            this.m_Item = item;
        }
    }
}

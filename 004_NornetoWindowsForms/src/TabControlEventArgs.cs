/*
 * Event data naming the tab page an event targets and its index. Both values are set at
 * construction and can only be changed from inside this assembly.
 */
using System;
using System.Drawing.Design;
using System.Windows.Forms;
using System.ComponentModel;
namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 为处理以 TabPage 为目标的 e 事件提供数据。
    /// </summary>
    public class TabControlEventArgs : EventArgs
    {
        #region 属性定义
        /// <summary>
        /// 获取发生的事件所针对的TabPage页面。
        /// </summary>
        [DefaultValue(null)]
        [Description("获取发生的事件所针对的TabPage页面。")]
        [Category("Norneto")]
        public TabPage TabPage { get; internal set; }
        /// <summary>
        /// 获取发生的事件所针对的TabPage页面的索引。
        /// </summary>
        [DefaultValue(null)]
        [Description("获取发生的事件所针对的TabPage页面的索引。")]
        [Category("Norneto")]
        public int TabPageIndex { get; internal set; }
        #endregion
        #region 构造方法
        /// <summary>
        /// Stores both arguments without checks, so a null page, or an index that does not match
        /// the page, passes through as given.
        /// </summary>
        public TabControlEventArgs(TabPage tabPage, int tabPageIndex)
        {
            this.TabPage = tabPage;
            this.TabPageIndex = tabPageIndex;
        }
        #endregion
    }

}

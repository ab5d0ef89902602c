/*
 * Event data for closing tab pages. It carries a copy of the pages about to close, a Cancel flag a
 * handler sets to stop the close, and a CloseInfo text that only code in this assembly can set.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
namespace Norneto.Windows.Forms
{
    public class TabPageClosingEventArgs : EventArgs
    {
        #region 字段定义 
        private List<TabPage> m_TabPages;
        private string m_Info;
        #endregion
        #region 属性定义
        /// <summary>
        /// 获取或设置一个值，该值指示是否想取消关闭Caption页面。 Cancel 为 true则取消关闭。
        /// </summary>
        [DefaultValue(typeof(bool), "false")]
        [Description("是否取消关闭。")]
        [Category("Norneto")]
        public bool Cancel { get; set; }
        /// <summary>
        /// 即将关闭的TabPage页面。
        /// </summary>
        [Description("即将关闭的TabPage页面。")]
        [Category("Norneto")]
        public List<TabPage> CloseTabPages
        {
            get { return m_TabPages; }
            internal set { m_TabPages = value; }
        }
        /// <summary>
        /// 关闭信息。
        /// </summary>
        [DefaultValue(typeof(string), "")]
        [Description("关闭信息。")]
        [Category("Norneto")]
        public string CloseInfo { 
            // m_Info is never assigned in this class, so CloseInfo reads null until internal code
            // sets it.
            get { return m_Info; }
            internal set { m_Info = value; }
        }
        #endregion
        #region 构造方法
        /// <summary>
        /// list must not be null, because the foreach below would throw NullReferenceException. An
        /// empty list yields an empty CloseTabPages.
        /// </summary>
        public TabPageClosingEventArgs(List<TabPage> list)
        {
            // The property is always null at this point, so each instance gets its own list.
            // Copying the items means later changes to the caller's list do not affect
            // CloseTabPages, though the TabPage objects themselves are shared.
            if (CloseTabPages == null)
            {
                CloseTabPages = new List<TabPage>();
            }
            foreach (var item in list)
            {
                CloseTabPages.Add(item);
            }
        }
        #endregion
    }
}

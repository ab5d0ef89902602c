/*
 * Event data carrying the TextEditerItem that was clicked; it is set once in the constructor and
 * exposed read-only.
 */
using System;

namespace Norneto.Windows.Forms
{
	/// <summary>
	/// 提供 TextEditerItem.Click事件参数。
	/// </summary>
    public class TextEditerItemClickEventArgs : EventArgs
    {
        private TextEditerItem item;

        /// <summary>为此事件提供数据的TextEditerItem。
        /// </summary>
        public TextEditerItem TextEditerItem
        {
            get
            {
                return this.item;
            }
        }

        /// <summary>
        /// There is no null check, so a null item is stored and returned as is.
        /// </summary>
        public TextEditerItemClickEventArgs(TextEditerItem item)
        {
            this.item = item;
        }
    }
}

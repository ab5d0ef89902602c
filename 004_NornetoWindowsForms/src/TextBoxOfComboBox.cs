/*
 * A borderless text box that acts as the edit area of a ComboBoxBase and hands most user actions
 * to that owner. Assigning Text does not write the box directly but passes the value to the owner
 * as one value or as separated values. Keys, clicks and focus changes become owner actions:
 * opening or closing the drop-down, stepping through the list selection, and refusing typed input
 * when the owner disallows editing. SetText is the internal route that changes the shown text
 * without involving the owner. The owner given to the constructor must be non-null, because every
 * override reads it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.ComponentModel;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示允许用户编辑文本的输入文本框控件。主要用于<see cref="ComboBoxBase"/>中。
    /// </summary>
    [ToolboxItem(false)]
    public class TextBoxOfComboBox : TextBoxBase
    {
        /// <summary>
        /// 获取或者设置当前元素的父级子控件容器。
        /// </summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        private ComboBoxBase OwnerComboBox { get; set; }

        /// <summary>
        /// 获取或设置与控件关联的文本。
        /// </summary>
        /// <returns>与此控件关联的文本。</returns>
        public override string Text
        {
            get
            {
                return base.Text;
            }
            set
            {
                // Only a changed value is forwarded, so assigning the current text does nothing.
                if (base.Text != value)
                {
                    // In single selection mode the whole string goes to SetNewValue as one value,
                    // and base.Text is not written here.
                    if (this.OwnerComboBox.SelectionMode == ListBoxSelectionMode.One)
                    {
                        this.OwnerComboBox.SetNewValue(value, true, true);
                        return;
                    }
                    // Otherwise the text is split on the owner's Separator; with ',' the text
                    // "a,b,,c" gives the four items "a", "b", "" and "c", since empty pieces are
                    // kept. A null or empty value passes an empty list to SetValues.
                    List<object> list = new List<object>();
                    if (!string.IsNullOrEmpty(value))
                    {
                        string[] strArray = value.Split(new char[] { this.OwnerComboBox.Separator });
                        foreach (string str in strArray)
                        {
                            list.Add(str);
                        }
                    }
                    this.OwnerComboBox.SetValues(list, true, true);
                }
            }
        }

        /// <summary>
        /// 初始化 <see cref="TextBoxOfComboBox"/> 类的新实例。
        /// </summary>
        /// <param name="owner">控件的父控件容器。</param>
        public TextBoxOfComboBox(ComboBoxBase owner) :
            base(owner)
        {
            // Stored first because every handler below reads OwnerComboBox.
            this.OwnerComboBox = owner;
            base.BorderStyle = BorderStyle.None;
        }

        /// <summary>
        /// 释放由 <see cref="T:System.ComponentModel.Component"/> 占用的非托管资源，并可根据需要释放托管资源。
        /// </summary>
        /// <param name="disposing">如果为 true，则释放托管资源和非托管资源；如果为 false，则只释放非托管资源。</param>
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        /// <summary>
        /// 处理键盘消息和命令键消息。
        /// </summary>
        /// <param name="keyData">描述按下的键。其值为 <see cref="T:System.Windows.Forms.Keys"/> 值之一。</param>
        /// <returns>
        /// 如果字符已由控件识别为输入字符，则为 true；否则为 false。
        /// </returns>
        protected override bool IsInputKey(Keys keyData)
        {
            // Ctrl+A and Ctrl+C are carried out here and reported as input keys, so selecting and
            // copying work even when editing is turned off.
            if (keyData == (Keys.A | Keys.Control))
            {
                base.SelectAll();
                return true;
            }
            if (keyData == (Keys.C | Keys.Control))
            {
                base.Copy();
                return true;
            }
            // With editing off, Ctrl+X and Ctrl+V are reported as non-input keys instead of
            // reaching the switch or the base decision.
            if (!this.OwnerComboBox.AllowEdit &&
                 (keyData == (Keys.X | Keys.Control) || keyData == (Keys.V | Keys.Control)))
            { return false; }
            switch (keyData)
            {
                // F4 opens a closed drop-down and is claimed as an input key even when the list is
                // already open.
                case Keys.F4:
                    if (!this.OwnerComboBox.DroppedDown)
                    {
                        this.OwnerComboBox.ShowDropDown();
                    }
                    return true;
                case Keys.Up:
                case Keys.Down:
                    // Up and Down move the list selection by one. An index that falls outside the
                    // list resets to the first item: Up at index 0 gives -1, and Down from the
                    // last item gives Count; both land on 0. With no list or an empty list nothing
                    // changes, yet the key is still claimed.
                    if (this.OwnerComboBox._listBox != null)
                    {
                        int newIndex = this.OwnerComboBox._listBox.SelectedIndex;
                        if (keyData == Keys.Up)
                        {
                            --newIndex;
                        }
                        if (keyData == Keys.Down)
                        {
                            ++newIndex;
                        }
                        if (newIndex >= 0 && newIndex < this.OwnerComboBox._listBox.Items.Count)
                        {
                            this.OwnerComboBox._listBox.SelectedIndex = newIndex;
                        }
                        else if (this.OwnerComboBox._listBox.Items.Count > 0)
                        {
                            this.OwnerComboBox._listBox.SelectedIndex = 0;
                        }
                    }
                    return true;
            }
            return base.IsInputKey(keyData);
        }

        /// <summary>
        /// 引发 <see cref="E:System.Windows.Forms.Control.KeyPress"/> 事件。
        /// </summary>
        /// <param name="e">包含事件数据的 <see cref="T:System.Windows.Forms.KeyPressEventArgs"/>。</param>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // When the owner disallows editing, every typed character is marked handled.
            if (!this.OwnerComboBox.AllowEdit)
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// 引发 <see cref="E:System.Windows.Forms.Control.Click"/> 事件。
        /// </summary>
        /// <param name="e">包含事件数据的 <see cref="T:System.EventArgs"/>。</param>
        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            // A click closes an open drop-down. A closed drop-down is opened only when the owner's
            // open style is Click.
            if (this.OwnerComboBox.DroppedDown)
            {
                this.OwnerComboBox.HideDropDown();
            }
            else if (this.OwnerComboBox.DropDownOepnStyle == DropDownOepnStyle.Click && !this.OwnerComboBox.DroppedDown)
            {
                this.OwnerComboBox.ShowDropDown();
            }
        }

        /// <summary>
        /// 引发 <see cref="E:System.Windows.Forms.Control.DoubleClick"/> 事件。
        /// </summary>
        /// <param name="e">包含事件数据的 <see cref="T:System.EventArgs"/>。</param>
        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            // A double-click can only open the drop-down, and only with the DoubleClick open
            // style.
            if (this.OwnerComboBox.DropDownOepnStyle == DropDownOepnStyle.DoubleClick && !this.OwnerComboBox.DroppedDown)
            {
                this.OwnerComboBox.ShowDropDown();
            }
        }

        /// <summary>
        /// 引发 <see cref="E:System.Windows.Forms.Control.GotFocus"/> 事件。
        /// </summary>
        /// <param name="e">包含事件数据的 <see cref="T:System.EventArgs"/>。</param>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            // Receiving focus opens the drop-down only with the GotFocus open style.
            if (this.OwnerComboBox.DropDownOepnStyle == DropDownOepnStyle.GotFocus && !this.OwnerComboBox.DroppedDown)
            {
                this.OwnerComboBox.ShowDropDown();
            }
        }

        /// <summary>
        /// 引发 <see cref="E:System.Windows.Forms.Control.LostFocus"/> 事件。
        /// </summary>
        /// <param name="e">包含事件数据的 <see cref="T:System.EventArgs"/>。</param>
        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            // Losing focus resets this box's display state to Normal. The owner's state is reset
            // too, unless the owner itself now has focus.
            this.ShowState = ShowStates.Normal;
            if (this.Owner != null)
            {
                ComboBoxBase box = this.Owner as ComboBoxBase;
                if ((box != null) && !box.Focused)
                {
                    box._ShowState = ShowStates.Normal;
                }
            }
        }

        /// <summary>
        /// Writes base.Text directly, so the Text override is skipped and neither SetNewValue nor
        /// SetValues is called. Text that is already equal is not written again.
        /// </summary>
        internal void SetText(string text)
        {
            if (this.Text != text)
            {
                base.Text = text;
            }
        }
    }
}

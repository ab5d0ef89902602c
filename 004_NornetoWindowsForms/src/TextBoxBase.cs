/*
 * Extends the standard TextBox with a borderless look and a grey hint text painted while the box
 * is empty and unfocused. It adds a read-only mode that still allows select-all and copy, and an
 * option to suppress the context menu. When an ITextBoxBaseOwner is attached, changes to Font,
 * ForeColor, BackColor and Enabled are copied to it, and display state changes invalidate it along
 * with this box. The hint is drawn after the native control has handled WM_PAINT or
 * WM_CTLCOLOREDIT, so it lands on top of what Windows painted. Focus and mouse events drive
 * ShowState: focus gives Selected, and hover applies only while the box is not Selected.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;
using System.Drawing.Design;
using System.Security.Permissions;
using System.Drawing.Drawing2D;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示文本框控件。
    /// </summary>
    [System.ComponentModel.ToolboxItem(false)]
    public class TextBoxBase : TextBox
    {
        /// <summary>
        /// Win32 message identifiers. WM_CONTEXTMENU is checked before the base handler runs; the
        /// other two trigger hint painting after it.
        /// </summary>
        private const int WM_CONTEXTMENU = 0x007B;
        private const int WM_PAINT = 0x000F;
        private const int WM_CTLCOLOREDIT = 0x0133;

        /// <summary>
        /// When false, typed characters, plain Delete and the context menu are blocked, and Ctrl+X
        /// and Ctrl+V are not reported as input keys. Selecting all and Ctrl+C still work.
        /// </summary>
        private bool _AllowEdit = true;
        private bool _ShowContextMenu = true;
        private string _EmptyTextTip = string.Empty;
        private Color _EmptyTextTipColor = Color.DarkGray;
        /// <summary>
        /// Optional partner that mirrors this box's appearance. When it is null, the forwarding in
        /// the property setters is skipped.
        /// </summary>
        private ITextBoxBaseOwner _Owner;

        #region Properties
        /// <summary>
        /// 当该对象不为控件本身时，将全部事件委托给该对象代理。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        public ITextBoxBaseOwner Owner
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
        /// <summary>
        /// 获取或设置控件显示文字的字体。
        /// </summary>
        [Description("获取或设置控件显示文字的字体。")]
        [Category("Norneto")]
        public override System.Drawing.Font Font
        {
            get
            {
                return base.Font;
            }
            set
            {
                // The value is forwarded only on a real change, so setting the same font again
                // does not reach the owner.
                if (base.Font != value)
                {
                    base.Font = value;
                    if (Owner != null)
                    {
                        Owner.Font = value;
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置控件的前景色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置控件的前景色。")]
        [DefaultValue(typeof(Color), "DimGray")]
        public override Color ForeColor
        {
            get
            {
                return base.ForeColor;
            }
            set
            {
                if (base.ForeColor != value)
                {
                    base.ForeColor = value;
                    if (Owner != null)
                    {
                        Owner.ForeColor = value;
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置控件的背景色。
        /// </summary>
        [Description("获取或设置控件的背景色。")]
        [Category("Norneto")]
        [DefaultValue(typeof(System.Drawing.Color), "Window")]
        public override Color BackColor
        {
            get
            {
                return base.BackColor;
            }
            set
            {
                if (base.BackColor != value)
                {
                    base.BackColor = value;
                    if (Owner != null)
                    {
                        // The owner receives the color through SkinBackColor, not BackColor.
                        Owner.SkinBackColor = value;
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置一个值，该值指示控件是否可以对用户交互作出响应。
        /// </summary>
        [Description("获取或设置一个值，该值指示控件是否可以对用户交互作出响应。")]
        [Category("Norneto")]
        [DefaultValue(true)]
        public new bool Enabled
        {
            get
            {
                return base.Enabled;
            }
            set
            {
                if (base.Enabled != value)
                {
                    base.Enabled = value;
                    if (Owner != null)
                    {
                        Owner.Enabled = value;
                    }
                }
            }
        }
        /// <summary>
        /// 获取或设置编辑框内容是否能被更改，从而允许编辑。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(true)]
        [Description("是否允许编辑。")]
        public bool AllowEdit
        {
            get
            {
                return _AllowEdit;
            }
            set
            {
                if (_AllowEdit != value)
                {
                    _AllowEdit = value;
                }
            }
        }
        /// <summary>
        /// 获取或设置是否显示右键菜单。
        /// </summary>
        [Description("是否显示右键菜单。")]
        [Category("Norneto")]
        [DefaultValue(true)]
        public bool ShowContextMenu
        {
            get
            {
                return _ShowContextMenu;
            }
            set
            {
                if (_ShowContextMenu != value)
                {
                    _ShowContextMenu = value;
                }
            }
        }
        /// <summary>
        /// 获取或设置当Text属性为空时，编辑框内出现的提示文本。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置当Text属性为空时，编辑框内出现的提示文本。")]
        [DefaultValue("")]
        public string EmptyTextTip
        {
            get
            {
                return _EmptyTextTip;
            }
            set
            {
                if (_EmptyTextTip != value)
                {
                    _EmptyTextTip = value;
                    this.Invalidate();
                }
            }
        }
        /// <summary>
        /// 获取或设置EmptyTextTip的颜色。
        /// </summary>
        [Category("Norneto")]
        [Description("获取或设置EmptyTextTip的颜色。")]
        [DefaultValue(typeof(System.Drawing.Color), "DarkGray")]
        public Color EmptyTextTipColor
        {
            get
            {
                return _EmptyTextTipColor;
            }
            set
            {
                if (!_EmptyTextTipColor.Equals(value))
                {
                    _EmptyTextTipColor = value;
                    this.Invalidate();
                }
            }
        }
        #endregion

        #region Constructors
        /// <summary>
        /// 初始化TextBoxBase类的新实例。
        /// </summary>
        public TextBoxBase()
        {
            // The defaults are written to the base properties, bypassing the overrides, so no
            // owner is notified of them. In the owner constructor, this() runs before Owner is
            // assigned anyway.
            this.SetStyle(ControlStyles.ResizeRedraw | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            this.BorderStyle = BorderStyle.None;
            base.ForeColor = Color.DimGray;
            base.BackColor = SystemColors.Window;
        }
        /// <summary>
        /// 初始化TextBoxBase类的新实例。
        /// </summary>
        public TextBoxBase(ITextBoxBaseOwner owner)
            : this()
        {
            Owner = owner;
            // A box created with an owner is left out of the tab order.
            this.TabStop = false;
        }
        #endregion

        #region Window proc
        /// <summary>
        /// 处理Windows消息。
        /// </summary>
        /// <param name="m"></param>
        protected override void WndProc(ref Message m)
        {
            if (m.Msg == WM_CONTEXTMENU)
            {
                // Returning without calling base swallows the message, so no context menu appears
                // when the menu is turned off or editing is not allowed.
                if (!ShowContextMenu || !AllowEdit) return;
            }
            base.WndProc(ref m);
            // The base handler paints first; drawing the hint afterwards keeps the native painting
            // from covering it.
            if (m.Msg == WM_PAINT || m.Msg == WM_CTLCOLOREDIT)
            {
                _PaintEmptyText(ref m);
            }
        }
        /// <summary>
        /// 绘制空文本提示。
        /// </summary>
        /// <param name="m"></param>
        void _PaintEmptyText(ref Message m)
        {
            // A Graphics is created on the window handle for each such message and disposed at the
            // end of the using block.
            using (Graphics g = Graphics.FromHwnd(this.Handle))
            {
                try
                {
                    // The hint needs an empty Text, a non-empty EmptyTextTip and no focus, so it
                    // disappears as soon as the box gains focus.
                    if (string.IsNullOrEmpty(this.Text) && !string.IsNullOrEmpty(this.EmptyTextTip) && !this.Focused)
                    {
                        Rectangle rect = PublicFuntion.GetTextBoxBounds(this.Handle);
                        // The text area rectangle is moved two pixels to the left before the hint
                        // is drawn into it.
                        rect.X = rect.X - 2;
                        TextRenderer.DrawText(g, EmptyTextTip, this.Font, rect, EmptyTextTipColor, DrawText_GetFlags(this.TextAlign, this.RightToLeft == RightToLeft.Yes));
                    }
                }
                catch (Exception ex)
                {
                    // Any error while drawing is passed to Renderer.Exception with the same
                    // Graphics and the back color, instead of propagating out of WndProc.
                    Renderer.Exception(g, ex, this.BackColor);
                }
            }
        }
        /// <summary>
        /// Builds text flags from the alignment and reading direction. For example, Center without
        /// right-to-left gives NoPrefix, SingleLine, WordBreak and HorizontalCenter, while Left
        /// with right-to-left gives the base flags plus Right and RightToLeft.
        /// </summary>
        TextFormatFlags DrawText_GetFlags(HorizontalAlignment hAlign, bool rtl)
        {
            TextFormatFlags flags = TextFormatFlags.NoPrefix | TextFormatFlags.SingleLine | TextFormatFlags.WordBreak;
            if (rtl)
            {
                flags |= TextFormatFlags.Right | TextFormatFlags.RightToLeft;
            }
            switch (hAlign)
            {
                case HorizontalAlignment.Center:
                    flags |= TextFormatFlags.HorizontalCenter;
                    break;
                case HorizontalAlignment.Left:
                    // Nothing to do
                    break;
                case HorizontalAlignment.Right:
                    flags |= TextFormatFlags.Right;
                    break;
            }
            return flags;
        }
        /// <summary>
        /// 当前端控件大小发生了改变时。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            // Invalidating after a resize makes the hint redraw within the new bounds.
            this.Invalidate();
        }
        #endregion


        public override string ToString()
        {
            // The current Text is placed between two resource strings.
            return ResourceStrings.Get(416) + Text + ResourceStrings.Get(454);
        }

        #region 动画状态

        private ShowStates _ShowState;
        [System.ComponentModel.DefaultValue(ShowStates.Normal)]
        internal ShowStates ShowState
        {
            get
            {
                return _ShowState;
            }
            set
            {
                if (_ShowState != value)
                {
                    _ShowState = value;
                    // The owner is invalidated as well, so it repaints for the new state alongside
                    // this box.
                    this.Invalidate();
                    if (Owner != null)
                    {
                        ITextBoxBaseOwner iTextBox = Owner as ITextBoxBaseOwner;
                        if (iTextBox != null) { iTextBox.Invalidate(); }
                    }
                }
            }
        }

        /// <summary>
        /// 当鼠标进入控件区域时发生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseEnter(EventArgs e)
        {
            base.OnMouseEnter(e);
            // Hover never replaces Selected, so a focused box keeps its selected look while the
            // mouse passes over it.
            if (this.ShowState != ShowStates.Selected) ShowState = ShowStates.Hover;
        }
        /// <summary>
        /// 当鼠标离开控件区域时发生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnMouseLeave(EventArgs e)
        {
            base.OnMouseLeave(e);
            if (this.ShowState != ShowStates.Selected) ShowState = ShowStates.Normal;
        }
        #endregion

        /// <summary>
        /// 预处理。
        /// </summary>
        /// <param name="keyData">键值。</param>
        /// <returns></returns>
        protected override bool IsInputKey(Keys keyData)
        {
            // Ctrl+A and Ctrl+C are acted on here whatever AllowEdit is, by selecting all or
            // copying and returning true.
            if (keyData == (Keys.A | Keys.Control))
            {
                this.SelectAll();
                return true;
            }
            if (keyData == (Keys.C | Keys.Control))
            {
                this.Copy();
                return true;
            }
            // In read-only mode, Ctrl+X and Ctrl+V are reported as not being input keys; all other
            // keys fall through to the base test.
            if (!AllowEdit)
            {
                if (keyData == (Keys.X | Keys.Control) || keyData == (Keys.V | Keys.Control))
                {
                    return false;
                }
            }
            return base.IsInputKey(keyData);
        }
        /// <summary>
        /// 当控件具有焦点时，每按一次字符键，就发生该事件。
        /// </summary>
        /// <param name="e">KeyPressEventArgs 中包含与 KeyPress 事件相关的数据。</param>
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // The base runs first so KeyPress handlers still see the key. Marking it handled
            // afterwards stops the character from being inserted while editing is off.
            base.OnKeyPress(e);
            if (!AllowEdit)
            {
                e.Handled = true;
            }
        }

        /// <summary>
        /// 当按下按键时发生的事件。
        /// </summary>
        /// <param name="e">KeyEventArgs 中包含与 KeyDown 事件相关的数据。</param>
        protected override void OnKeyDown(KeyEventArgs e)
        {
            // Only a plain Delete with no modifiers matches. It is marked handled, and the base
            // handler, with it the KeyDown event, is skipped.
            if (!AllowEdit && e.KeyData == Keys.Delete)
            {
                e.Handled = true;
            }
            else
            {
                base.OnKeyDown(e);
            }
        }
        /// <summary>
        /// 当窗口获取到输入焦点时发生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnGotFocus(EventArgs e)
        {
            base.OnGotFocus(e);
            // Once Selected, the mouse enter and leave handlers leave the state alone until focus
            // is lost.
            this.ShowState = ShowStates.Selected;
        }

        /// <summary>
        /// 当窗口失去到输入焦点时发生的事件。
        /// </summary>
        /// <param name="e"></param>
        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
            // Resetting to Normal invalidates the box, so the empty-text hint can be painted again
            // now that the box is unfocused.
            this.ShowState = ShowStates.Normal;
        }
    }
}

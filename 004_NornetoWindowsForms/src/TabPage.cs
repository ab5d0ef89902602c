/*
 * Represents one page of a TabControl as a double-buffered panel that fills itself with a single
 * hosted control and tracks its own title, selection and display state. Changes that affect the
 * tab strip go back to the owning TabControl: a new title or ShowState triggers RefreshControl. A
 * change to Selected is handed to Owner.SelectTab, unless the owner's IsSelectingTab flag shows a
 * selection is already under way, in which case the same setter stores the value itself. Visible
 * and Size are hidden from the designer, and Visible is kept in a private flag instead of on the
 * base control.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// 表示选项卡页签。
    /// </summary>
    [ToolboxItem(false)]
    [DefaultProperty("Title")]
    public class TabPage : Panel
    {
        #region Properties
        /// <summary>
        /// Assigned from outside. While it is null, title and state changes are stored without any
        /// redraw request.
        /// </summary>
        private TabControl _Owner;
        /// <summary>
        /// 获取或设置相关联的TabControl控件。
        /// </summary>
        [Description("获取或设置相关联的 TabControl 控件。")]
        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public TabControl Owner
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
        /// 获取或设置控件的大小。
        /// </summary>
        [Browsable(false)]
        [EditorBrowsable(EditorBrowsableState.Never)]
        public new System.Drawing.Size Size
        {
            get
            {
                return base.Size;
            }
            set
            {
                if (base.Size != value)
                {
                    base.Size = value;
                }
            }
        }
        /// <summary>
        /// 获取或设置控件是否可见。
        /// </summary>
        [Browsable(false)]
        [DefaultValue(true)]
        public new bool Visible
        {
            get
            {
                // Returns the private flag, not base.Visible, so setting this property does not
                // show or hide the panel itself.
                return _Visible;
            }
            set
            {
                if (_Visible != value)
                {
                    _Visible = value;
                }
            }
        }
        private string _Title;
        /// <summary>
        /// 获取或设置Tab页Caption标题文字。
        /// </summary>
        [Description("Tab页标题。")]
        [Category("Norneto")]
        [DefaultValue("")]
        public string Title
        {
            get
            {
                return _Title;
            }
            set
            {
                // The owner is refreshed only on a real change, so assigning the same title twice
                // costs nothing.
                if (_Title != value)
                {
                    _Title = value;
                    if (Owner != null)
                    {
                        Owner.RefreshControl(ResourceStrings.Get(0), false);
                    }
                }
            }
        }
        /// <summary>
        /// Being internal, this field can be written directly by code in this assembly, skipping
        /// the routing and ShowState update in the setter.
        /// </summary>
        internal bool _Selected;
        /// <summary>
        /// 获取或设置该Tab页是否被选定。
        /// </summary>
        [Browsable(false)]
        [Description("该Tab页是否被选定。")]
        [Category("Norneto")]
        [DefaultValue(false)]
        public bool Selected
        {
            get
            {
                return _Selected;
            }
            set
            {
                if (_Selected != value)
                {
                    // Unless a selection is already in progress, any change (to true or false) is
                    // passed to Owner.SelectTab(this) and this setter stores nothing. The
                    // assignment below is reached only with no owner or while IsSelectingTab is
                    // true.
                    if (Owner != null && !Owner.IsSelectingTab)
                    {
                        Owner.SelectTab(this);
                        return;
                    }
                    _Selected = value;
                    if (_Selected)
                    {
                        // Selection maps to ShowStates.Selected and deselection back to Normal;
                        // the ShowState setter then requests the repaint of the tab area.
                        ShowState = ShowStates.Selected;
                    }
                    else
                    {
                        ShowState = ShowStates.Normal;
                    }
                }
            }
        }
        [NonSerialized]
        private Control _DisplayControl;
        /// <summary>
        /// 获取或设置该Tab页包含的控件。
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Browsable(false)]
        [Category("Norneto")]
        [Description("Tab页包含的控件。")]
        public Control DisplayControl
        {
            get
            {
                return _DisplayControl;
            }
            set
            {
                if (!object.ReferenceEquals(_DisplayControl, value))
                {
                    // The old control is removed only if it is still a child. The new one is made
                    // transparent and docked to fill before being added, so the page background
                    // shows through and the control tracks the page size. Assigning null just
                    // removes the current control.
                    if (_DisplayControl != null && this.Controls.Contains(_DisplayControl))
                    {
                        this.Controls.Remove(_DisplayControl);
                    }
                    _DisplayControl = value;
                    if (_DisplayControl != null)
                    {
                        _DisplayControl.BackColor = Color.Transparent;
                        _DisplayControl.Dock = DockStyle.Fill;
                        if (!this.Controls.Contains(_DisplayControl))
                        {
                            this.Controls.Add(_DisplayControl);
                        }
                    }
                }
            }
        }
        private bool _AlwaysOpen = false;
        /// <summary>
        /// 获取或设置Tab页是否总是打开。
        /// </summary>
        [Category("Norneto")]
        [DefaultValue(false)]
        [Description("Tab页总是打开，如初始页、欢迎页、导航页、首页等可以设置为总是打开。")]
        public bool AlwaysOpen
        {
            get
            {
                return _AlwaysOpen;
            }
            set
            {
                if (_AlwaysOpen != value)
                {
                    _AlwaysOpen = value;
                }
            }
        }
        #endregion

        #region Private Fields
        #region ShowState
        private ShowStates _ShowState;
        [DefaultValue(ShowStates.Normal)]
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
                    if (Owner != null)
                    {
                        // The owner's cursor is switched before the state is stored: on for Hover
                        // or Pressed, off for any other state.
                        Owner.SetHoverCursor(value == ShowStates.Hover || value == ShowStates.Pressed);        //开启Tab页动画
                    }
                    _ShowState = value;
                    if (Owner != null)
                    {
                        // The repaint request is limited to TabBounds and made after the new state
                        // is stored, so the redraw sees the new state.
                        Owner.RefreshControl(ResourceStrings.Get(30), TabBounds, false);
                    }
                }
            }
        }

        /// <summary>
        /// Rectangle of this page's tab header. It is only stored here and used to limit ShowState
        /// repaints, not computed in this class.
        /// </summary>
        internal Rectangle TabBounds
        {
            get
            {
                return _TabRect;
            }
            set
            {
                _TabRect = value;
            }
        }
        private Rectangle _TabRect;

        #endregion
        #endregion

        #region Constructors
        /// <summary>
        /// 初始化TabPage类的新实例(无标题，如设计器生成的代码)。
        /// </summary>
        public TabPage()
            : this(string.Empty, null)
        {
        }

        /// <summary>
        /// 初始化TabPage类的新实例。
        /// </summary>
        /// <param name="title">Tab页显示的标题。</param>
        public TabPage(string title)
            : this(title, null)
        {
        }

        /// <summary>
        /// 初始化TabPage类的新实例。
        /// </summary>
        /// <param name="title">Tab页显示的标题。</param>
        /// <param name="displayControl">Tab页包含的控件。</param>
        public TabPage(string title, Control displayControl)
        {
            // Fields are written directly instead of through their setters, so no owner refresh is
            // attempted during construction.
            _Visible = true;
            _Title = string.Empty;
            // User painting with double buffering and transparent back color support, together
            // with Opaque turned off, lets the panel paint a transparent background without
            // flicker. The ContainerControl style is also switched on.
            this.SetStyle(ControlStyles.UserPaint | ControlStyles.ResizeRedraw | ControlStyles.SupportsTransparentBackColor
                | ControlStyles.AllPaintingInWmPaint | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            this.SetStyle(ControlStyles.Opaque, false);
            this.SetStyle(ControlStyles.ContainerControl, true);
            _Title = title;
            // Goes through the setter so a passed control is docked, made transparent and added as
            // a child. The other two constructors pass null and leave the page empty.
            DisplayControl = displayControl;
        }
        #endregion

        #region Methods
        public override string ToString()
        {
            // The title is inserted into a format string taken from ResourceStrings.
            return string.Format(ResourceStrings.Get(68), Title);
        }
        #endregion

        /// <summary>
        /// Backing flag for the Visible property; the constructor sets it to true.
        /// </summary>
        bool _Visible;
    }    
}

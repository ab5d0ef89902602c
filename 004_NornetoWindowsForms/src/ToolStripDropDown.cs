/*
 * Shows a hosted control in a popup under an owner editor, keeps it on the screen's working area
 * and lets the user resize it by dragging its free edges. Show picks the popup's position and sets
 * gripPosition, which OnPaint then uses to draw the sizing strip and IsDragSizing uses to pick
 * resize hit-test codes. Open the popup with the Show overload taking a width, since that is where
 * gripPosition, Padding and Size are set. When the owner is a ComboBoxBase, opening and closing
 * update its DroppedDown state and redraw its arrow.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Drawing.Design;

namespace Norneto.Windows.Forms {
    /// <summary>
    /// Subclass of the WinForms drop-down whose single item hosts the given control, sized to fill
    /// the popup inside its Padding.
    /// </summary>
    [ToolboxItem(false)]
    public class ToolStripDropDown : System.Windows.Forms.ToolStripDropDown {
        /// <summary>
        /// Corner the popup grows from, set by Show: top when it opened above the editor, left when
        /// it was pushed left by the screen's right edge.
        /// </summary>
        private GripPosition gripPosition;
        private ToolStripControlHost host;
        /// <summary>
        /// The owner argument, used for screen placement and ComboBoxBase state; the hosted control
        /// is kept in ownerControl.
        /// </summary>
        private Control editer;
        private Control ownerControl;
        /// <summary>
        /// Height in pixels of the sizing strip, added as extra Padding on the grip side and to the
        /// popup height.
        /// </summary>
        private int grip = 12;
        private bool canResize = true;

        [DefaultValue(true)]
        public bool CanResize {
            get { return canResize; }
            set { canResize = value; }
        }

        public ToolStripDropDown(Control owner, Control dropDownControl)
            : base() {
            //ResizeRedraw属性
            //获取或设置一个指示控件在调整大小时是否重绘自身的值。
            DoubleBuffered = true;
            ResizeRedraw = true;
            // With AutoSize off, the Size chosen in Show is kept instead of being recomputed from
            // the items.
            AutoSize = false;
            Padding = Padding.Empty;
            Margin = Padding.Empty;
            DropShadowEnabled = true;
            editer = owner;
            ownerControl = dropDownControl;
            // The host starts at the hosted control's size; OnSizeChanged later resizes it to fill
            // the popup.
            host = new ToolStripControlHost(dropDownControl);
            host.AutoSize = false;
            host.Padding = Padding.Empty;
            host.Margin = Padding.Empty;
            host.Size = ownerControl.Size;
            Items.Add(host);
        }

        protected override void OnPaint(System.Windows.Forms.PaintEventArgs e) {
            base.OnPaint(e);

            Color borderColor = Color.DarkGray;
            var combox = editer as ComboBoxBase;
            if (combox != null) {
                borderColor = combox.BorderColorHover;
            }
            if (CanResize) {
                // An alpha of 70 gives a faint tint of the border colour for the grip strip.
                Color gripBrush = Color.FromArgb(70, borderColor);
                Rectangle griprt;
                // The strip is grip minus 2 pixels tall and inset by 1 so it stays inside the
                // 1-pixel border drawn last.
                if (gripPosition.HasFlag(GripPosition.LeftTop) || gripPosition.HasFlag(GripPosition.RightTop)) {
                    griprt = new Rectangle(ClientRectangle.Left, ClientRectangle.Top + 1, ClientRectangle.Width, grip - 2);
                    Norneto.Windows.Forms.Renderer.DrawStripSizingGripTop(e.Graphics, griprt, gripBrush);
                } else {
                    griprt = new Rectangle(ClientRectangle.Left, ClientRectangle.Bottom - grip + 1, ClientRectangle.Width, grip - 2);
                    Norneto.Windows.Forms.Renderer.DrawStripSizingGripBottom(e.Graphics, griprt, gripBrush);
                }
            }
            Norneto.Windows.Forms.Renderer.DrawControlBorder(e.Graphics, ClientRectangle, borderColor, 1);
        }

        /// <summary>
        /// Focusing the hosted control once the popup is open sends keyboard input to it rather
        /// than to the editor.
        /// </summary>
        protected override void OnOpened(EventArgs e) {
            base.OnOpened(e);
            var combox = editer as ComboBoxBase;
            if (combox != null) {
                combox.DroppedDown = true;
                combox.Invalidate(combox.ArrowRect, false);
            }
            if (ownerControl != null) {
                //使控件获取焦点
                ownerControl.Focus();
            }
        }

        protected override void OnClosed(ToolStripDropDownClosedEventArgs e) {
            base.OnClosed(e);
            var combox = editer as ComboBoxBase;
            if (combox != null) {
                combox.DroppedDown = false;
                combox.Invalidate(combox.ArrowRect, false);
                if (e.CloseReason == System.Windows.Forms.ToolStripDropDownCloseReason.AppClicked) {
                    // Control.MousePosition is in screen coordinates, so it is converted to the
                    // combo's client space before testing ArrowRect and Editer.Bounds; other close
                    // reasons leave the flag unchanged.
                    Point point = combox.PointToClient(Control.MousePosition);
                    Rectangle rt = combox.ArrowRect;
                    if (rt.Contains(point) || (combox.DropDownOepnStyle == DropDownOepnStyle.Click && combox.Editer.Bounds.Contains(point))) {
                        //用户如果点击了下拉按钮，就要避免本下拉菜单立即触发打开
                        combox._flag_ComboBox_MouseDown = true;
                    } else {
                        //其他的直接不屏蔽
                        combox._flag_ComboBox_MouseDown = false;
                    }
                }
            }
        }

        protected override void OnSizeChanged(EventArgs e) {
            base.OnSizeChanged(e);
            // Size changes raised before the constructor creates host find it null. Example:
            // 200x113 with Padding (1,1,1,12) gives a host of 198x100.
            if (host != null) {
                host.Size = new Size(Width - Padding.Horizontal, Height - Padding.Vertical);
            }
        }
        [System.Security.Permissions.SecurityPermission(System.Security.Permissions.SecurityAction.LinkDemand, Flags = System.Security.Permissions.SecurityPermissionFlag.UnmanagedCode)]
        protected override void WndProc(ref Message m) {
            if (CanResize) {
                const int WM_NCHITTEST = 0x84;
                if (m.Msg == WM_NCHITTEST) {
                    // When a resize code is returned, base.WndProc is skipped, so the Result set
                    // in IsDragSizing is what Windows receives.
                    if (IsDragSizing(ref m)) {
                        return;
                    }
                }
            }
            base.WndProc(ref m);
        }
        /// <summary>
        /// 处理窗口无边框模式下鼠标拖动改变大小
        /// </summary>
        private bool IsDragSizing(ref Message message) {
            if (!CanResize) {
                return false;
            }
            // WM_NCHITTEST carries screen X and Y in the low and high words; casting each to short
            // keeps negative coordinates on monitors left of or above the primary one.
            int lParam = unchecked((int)message.LParam.ToInt64());
            Point up = PointToClient(new Point((short)(lParam & 0xffff), (short)((lParam >> 16) & 0xffff)));
            Rectangle rect = Rectangle.Empty;
            // Only the 6x6 square at the corner named by gripPosition is tested; Show sets a
            // single position, so one of these branches applies.
            if (gripPosition.HasFlag(GripPosition.LeftTop)) {
                rect = new Rectangle(0, 0, 6, 6);
            }
            if (gripPosition.HasFlag(GripPosition.LeftBottom)) {
                rect = new Rectangle(0, Height - 6, 6, 6);
            }
            if (gripPosition.HasFlag(GripPosition.RightTop)) {
                rect = new Rectangle(Width - 6, 0, 6, 6);
            }
            if (gripPosition.HasFlag(GripPosition.RightBottom)) {
                rect = new Rectangle(Width - 6, Height - 6, 6, 6);
            }
            //优先处理四个角的
            if (rect.Contains(up)) {
                // The returned values are the standard hit-test codes HTTOPLEFT 13, HTBOTTOMLEFT
                // 16, HTTOPRIGHT 14 and HTBOTTOMRIGHT 17, which make Windows resize from that
                // corner.
                if (gripPosition.HasFlag(GripPosition.LeftTop)) {
                    message.Result = (IntPtr)13;
                    return true;
                }
                if (gripPosition.HasFlag(GripPosition.LeftBottom)) {
                    message.Result = (IntPtr)16;
                    return true;
                }
                if (gripPosition.HasFlag(GripPosition.RightTop)) {
                    message.Result = (IntPtr)14;
                    return true;
                }
                if (gripPosition.HasFlag(GripPosition.RightBottom)) {
                    message.Result = (IntPtr)17;
                    return true;
                }
            } else {
                // Edges answer within 2 pixels on either side, and only the two edges meeting at
                // the grip corner do. Example: with RightBottom, x 198 to 202 on a 200-wide popup
                // gives HTRIGHT 11.
                const int gripWidth = 2;
                if (up.X >= -gripWidth && up.X <= gripWidth) {
                    if (gripPosition.HasFlag(GripPosition.LeftTop) || gripPosition.HasFlag(GripPosition.LeftBottom)) {
                        message.Result = (IntPtr)10;  // 判断鼠标是否在窗体的左边缘 
                        return true;
                    }
                }
                if (up.X >= ClientRectangle.Right - gripWidth && up.X <= ClientRectangle.Right + gripWidth) {
                    if (gripPosition.HasFlag(GripPosition.RightTop) || gripPosition.HasFlag(GripPosition.RightBottom)) {
                        message.Result = (IntPtr)11;
                        return true;
                    }
                }
                if (up.Y >= -gripWidth && up.Y <= gripWidth) {
                    if (gripPosition.HasFlag(GripPosition.LeftTop) || gripPosition.HasFlag(GripPosition.RightTop)) {
                        message.Result = (IntPtr)12; //判断鼠标是否在窗体的上边框
                        return true;
                    }
                }
                if (up.Y >= ClientRectangle.Bottom - gripWidth && up.Y <= ClientRectangle.Bottom + gripWidth) {
                    if (gripPosition.HasFlag(GripPosition.LeftBottom) || gripPosition.HasFlag(GripPosition.RightBottom)) {
                        message.Result = (IntPtr)15;
                        return true;
                    }
                }
            }
            return false;
        }

        public void Show(Point point, int editerHeight, int width) {
            SetOwnerItem(editer);
            Point p = editer.PointToScreen(point);
            Rectangle screenArea = System.Windows.Forms.Screen.FromControl(editer).WorkingArea;
            // The extra height matches the vertical Padding set below (grip plus 1, or 1 plus 1),
            // so the host ends up exactly as tall as the hosted control.
            int height = ownerControl.Height + (CanResize ? grip + 1 : 2);
            bool flag = false;
            // Example: screen right 1920, p.X 1800, width 200 gives p.X 1720, and the grip moves
            // to the left side because the right edge is pinned.
            if (p.X + width > screenArea.Right) {
                flag = true;
                p.X = screenArea.Right - width;
            }
            // Example: screen bottom 1000, p.Y 900, height 113, editerHeight 24 gives p.Y 759,
            // placing the popup above the editor with the grip on top.
            if (p.Y + height > screenArea.Bottom) {
                p.Y = p.Y - height - editerHeight - 4;
                gripPosition = flag ? GripPosition.LeftTop : GripPosition.RightTop;
            } else {
                gripPosition = flag ? GripPosition.LeftBottom : GripPosition.RightBottom;
            }
            if (CanResize) {
                if (gripPosition.HasFlag(GripPosition.LeftTop) || gripPosition.HasFlag(GripPosition.RightTop)) {
                    Padding = new Padding(1, grip, 1, 1);
                } else {
                    Padding = new Padding(1, 1, 1, grip);
                }
            } else {
                Padding = new Padding(1, 1, 1, 1);
            }
            // Padding is set before Size, so the SizeChanged raised here sizes the host with the
            // final Padding.
            Size = new Size(width, height);
            base.Show(p);
        }

        /// <summary>
        /// Walks up editer's parent chain; if one of its ancestors is this popup type, that popup's
        /// first item (its host) becomes OwnerItem, linking this popup as a nested drop-down. If
        /// none is found, OwnerItem is left unchanged.
        /// </summary>
        void SetOwnerItem(Control control) {
            if (control == null) {
                return;
            }
            if (control is ToolStripDropDown) {
                ToolStripDropDown dropDown = control as ToolStripDropDown;
                OwnerItem = dropDown.Items[0];
            } else {
                if (control.Parent != null) {
                    SetOwnerItem(control.Parent);
                }
            }
        }
    }
}

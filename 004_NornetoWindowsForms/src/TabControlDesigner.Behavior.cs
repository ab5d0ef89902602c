/*
 * Selects a design-time tab page when its header is left-clicked. The glyph's adorner-window click
 * point is shifted into control coordinates, the tab page under it is selected, and the designer
 * is told about the change. Other buttons, other glyph types, or a null control are not handled
 * here.
 */
using System.Windows.Forms;
using System.Windows.Forms.Design.Behavior;
using System.Drawing;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    public class TabControlBehavior : Behavior
    {
        /// <summary>
        /// Associated TabControl
        /// </summary>
        private TabControl _tabControl;

        private TabControlDesigner _designer;

        #region Constructors
        public TabControlBehavior(TabControlDesigner designer, TabControl ctl)
        {
            Designer = designer;
            Control = ctl;
        }
        #endregion

        public TabControl Control
        {
            get
            {
                return _tabControl;
            }
            set
            {
                _tabControl = value;
            }
        }

        public TabControlDesigner Designer
        {
            get
            {
                return _designer;
            }
            set
            {
                _designer = value;
            }
        }

        public override bool OnMouseDown(Glyph g, MouseButtons button, System.Drawing.Point mouseLoc)
        {
            if (button == System.Windows.Forms.MouseButtons.Left && Control != null)
            {
                TabControlGlyph glyph = g as TabControlGlyph;
                if (glyph != null)
                {
                    System.Drawing.Point point = glyph.BehaviorSvc.ControlToAdornerWindow(Control);

                    // The control's adorner-window origin is subtracted from the click. For
                    // example, a click at (120, 45) with the control at (100, 30) becomes (20,
                    // 15).
                    System.Drawing.Point location = new System.Drawing.Point(mouseLoc.X - point.X, mouseLoc.Y - point.Y);

                    TabPage page = Control.TabPageFromPoint(location);

                    if (page != null)
                    {
                        Control.SelectTab(page);

                        // Sends changing and changed notices for the TabControl, so the design
                        // environment sees the new selection.
                        Designer.ComponentChanged();
                    }
                }
            }
            // The base handler runs in every case, including after a tab was selected.
            return base.OnMouseDown(g, button, mouseLoc);
        }
    }
}

using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Windows.Forms.Design.Behavior;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// <see cref="Glyph"/> for drawing tabs.
    /// </summary>
    public partial class TabControlGlyph : Glyph
    {
        /// <summary>
        /// Holds the control whose tab strip this glyph covers; Bounds reads its tab rectangle on
        /// every call.
        /// </summary>
        private TabControl _tabControl;
        private TabControlDesigner _designer;
        private BehaviorService _behaviorService;

        /// <summary>
        /// The designer that owns this <see cref="Glyph"/>.
        /// </summary>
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

        public System.Windows.Forms.Design.Behavior.BehaviorService BehaviorSvc
        {
            get
            {
                return _behaviorService;
            }
            set
            {
                _behaviorService = value;
            }
        }

        public TabControlGlyph(TabControlDesigner designer, BehaviorService behaviorService, TabControl tabControl)
            : base(new TabControlBehavior(designer, tabControl))
        {
            _designer = designer;
            _behaviorService = behaviorService;
            _tabControl = tabControl;
        }

        #region Properties (public)
        /// <summary>
        /// Gets the bounds for the hit area.
        /// </summary>
        public override Rectangle Bounds
        {
            get
            {
                Point p;
                Rectangle bounds;

                // The tab rectangle can be empty before the tabs have been laid out, so the
                // control is asked to lay them out first; otherwise the hit area would stay empty
                // and never show the hand cursor.
                bounds = _tabControl.GetHeaderBounds();
                if (bounds.IsEmpty)
                    _tabControl.CalculateLayout();

                // Bounds must be in adorner window coordinates, while the tab rectangle is
                // relative to the control, so the control's offset in the adorner window is added.
                p = BehaviorSvc.ControlToAdornerWindow(_tabControl);
                return new Rectangle(p.X + _tabControl.GetHeaderBounds().X, p.Y + _tabControl.GetHeaderBounds().Y, _tabControl.GetHeaderBounds().Width, _tabControl.GetHeaderBounds().Height);
            }
        }
        #endregion

        #region Methods (public)
        /// <summary>
        /// Gets the <see cref="Cursor"/> to display when the mouse moves over the area.
        /// </summary>
        /// <param name="p">The hit test coordinates.</param>
        public override System.Windows.Forms.Cursor GetHitTest(Point p)
        {
            // A null cursor means the point is outside the tab strip, so the glyph does not claim
            // the mouse there.
            if (Bounds.Contains(p))
            {
                return System.Windows.Forms.Cursors.Hand;
            }
            return null;
        }

        /// <summary>
        /// Paints the glyph.
        /// </summary>
        /// <param name="pe">A <see cref="PaintEventArgs"/> that contains the event data.</param>
        public override void Paint(PaintEventArgs pe)
        {
        }
        #endregion

    }
}

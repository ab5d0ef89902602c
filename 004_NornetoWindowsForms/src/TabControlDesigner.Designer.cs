using System.ComponentModel;
using System.Windows.Forms.Design;
using System.ComponentModel.Design;
using System.Runtime.CompilerServices;
using System.Windows.Forms.Design.Behavior;

namespace Norneto.Windows.Forms
{
    /// <summary>
    /// Designer for <see cref="TabControl"/>.
    /// </summary>
    public class TabControlDesigner : System.Windows.Forms.Design.ControlDesigner
    {
        /// <summary>
        /// Component change service
        /// </summary>
        private IComponentChangeService _componentChange;
        /// <summary>
        /// Associated TabControl
        /// </summary>
        private TabControl _tabControl;

        #region Constructors
        /// <summary>
        /// Initializes a new instance of the <see cref="TabControlDesigner"/> class.
        /// </summary>
        public TabControlDesigner()
        {
        }
        #endregion

        #region Methods (public)
        /// <summary>
        /// Initializes the designer with the specified component.
        /// </summary>
        /// <param name="component">The <see cref="TabControl"/> to associate with the control. This is a <see cref="TabControl"/>.</param>
        public override void Initialize(IComponent component)
        {
            base.Initialize(component);
            _tabControl = component as TabControl;
            _componentChange = GetService(typeof(IComponentChangeService)) as IComponentChangeService;
        }
        #endregion

        private ISelectionService SelectionService
        {
            get { return GetService(typeof(ISelectionService)) as ISelectionService; }
        }

        /// <summary>
        /// Gets the set of glyphs to display and interact with in the designer, given the requested selection type.
        /// </summary>
        public override GlyphCollection GetGlyphs(GlyphSelectionType selectionType)
        {
            GlyphCollection glyphs = base.GetGlyphs(selectionType);

            if (SelectionService != null)
            {
                if (SelectionService.PrimarySelection == this.Control)
                {
                    glyphs.Add(new TabControlGlyph(this, this.BehaviorService, this.Control as TabControl));
                }
            }
            return glyphs;
        }

        /// <summary>
        /// Notifies the component change service that the associated <see cref="TabControl"/> has changed.
        /// </summary>
        public void ComponentChanged()
        {
            // Tell service that we are about to make a change...
            _componentChange.OnComponentChanging(_tabControl, null);
            // Tell service that the change is done
            _componentChange.OnComponentChanged(_tabControl, null, null, null);
        }

    }
}

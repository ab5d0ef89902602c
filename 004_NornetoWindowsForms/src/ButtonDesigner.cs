/*
 * Design-time support for a control: it stops the designer from drag-moving the control when its
 * direct parent is a Toolbar. It also lets callers report a change to the component so the
 * designer records it.
 */
#region

using System.Windows.Forms;
using System.Windows.Forms.Design;

#endregion

namespace Norneto.Windows.Forms
{
    public class ButtonDesigner : ControlDesigner
    {
        private System.ComponentModel.Design.IComponentChangeService service;

        public ButtonDesigner()
        { }

        public override void Initialize(System.ComponentModel.IComponent component)
        {
            base.Initialize(component);
            // The change service is fetched once here, and ComponentChanged relies on it, so
            // Initialize must run before that call.
            service = GetService(typeof(System.ComponentModel.Design.IComponentChangeService)) as System.ComponentModel.Design.IComponentChangeService;
        }

        /// <summary>
        /// 当鼠标被拖动时。
        /// </summary>
        protected override void OnMouseDragBegin(int x, int y)
        {
            if (Control.Parent != null)
            {
                Toolbar toolbar = Control.Parent as Toolbar;
                if(toolbar != null) return;
            }
            base.OnMouseDragBegin(x, y);
        }

        /// <summary>
        /// 组件发生变化。
        /// </summary>
        public void ComponentChanged()
        {
            // Calling changing and then changed with a null member and null values marks the whole
            // control as modified, not one property.
            service.OnComponentChanging(Control, null);
            service.OnComponentChanged(Control, null, null, null);
        }
    }
}

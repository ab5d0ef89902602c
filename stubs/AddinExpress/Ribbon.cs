// Stand-in for the Add-in Express ribbon controls (AddinExpress.MSO): plain components that keep what the add-in
// sets on them and raise their events when a host calls PerformClick. No Office ribbon is built.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AddinExpress.MSO
{
    public enum ADXRibbonXControlSize { Regular, Large }

    // Numbered from the callers: 4 is the on/off state the add-in reads as CBool(e.Value).
    public enum ADXRibbonControlPropertyType { Caption = 0, Enabled = 1, Visible = 2, ScreenTip = 3, Pressed = 4, SuperTip = 5 }

    public interface IRibbonControl
    {
        string Id { get; }
        object Tag { get; }
    }

    public interface IRibbonUI { }

    public class ADXRibbonPropertyChangingEventArgs : EventArgs
    {
        public ADXRibbonPropertyChangingEventArgs(ADXRibbonControlPropertyType propertyType, object value)
        {
            PropertyType = propertyType;
            Value = value;
        }
        public ADXRibbonControlPropertyType PropertyType { get; }
        public object Value { get; }
    }

    public delegate void ADXRibbonPropertyChanging_EventHandler(object sender, ADXRibbonPropertyChangingEventArgs e);
    public delegate void ADXRibbonOnAction_EventHandler(object sender, IRibbonControl control, bool pressed);
    public delegate void ADXRibbonOnActionDropDown_EventHandler(object sender, IRibbonControl control, string selectedId, int selectedIndex);

    public class ADXRibbonControlCollection : Collection<ADXRibbonCustomControl> { }

    /// <summary>Base of every ribbon control; PropertyChanging is raised before a watched property takes a new value.</summary>
    public class ADXRibbonCustomControl : Component, IRibbonControl
    {
        private string _caption, _screenTip, _superTip;
        private bool _enabled = true, _visible = true;
        private ADXRibbonControlCollection _controls;

        public ADXRibbonCustomControl() { }
        public ADXRibbonCustomControl(IContainer container) { container.Add(this); }

        public event ADXRibbonPropertyChanging_EventHandler PropertyChanging;

        public string Id { get; set; }
        public object Tag { get; set; }
        public string Caption { get => _caption; set => Change(ref _caption, value, ADXRibbonControlPropertyType.Caption); }
        public string ScreenTip { get => _screenTip; set => Change(ref _screenTip, value, ADXRibbonControlPropertyType.ScreenTip); }
        public string SuperTip { get => _superTip; set => Change(ref _superTip, value, ADXRibbonControlPropertyType.SuperTip); }
        public bool Enabled { get => _enabled; set => Change(ref _enabled, value, ADXRibbonControlPropertyType.Enabled); }
        public bool Visible { get => _visible; set => Change(ref _visible, value, ADXRibbonControlPropertyType.Visible); }
        public Image Glyph { get; set; }
        public ImageList ImageList { get; set; }
        public int Image { get; set; } = -1;
        public ADXRibbonXControlSize Size { get; set; }
        public ADXRibbonControlCollection Controls => _controls ?? (_controls = new ADXRibbonControlCollection());

        protected void Change<T>(ref T field, T value, ADXRibbonControlPropertyType type)
        {
            if (Equals(field, value)) return;
            PropertyChanging?.Invoke(this, new ADXRibbonPropertyChangingEventArgs(type, value));
            field = value;
        }
    }

    /// <summary>A control with a Click; a toggle flips Pressed before Click is raised.</summary>
    public abstract class ADXRibbonClickControl : ADXRibbonCustomControl
    {
        private bool _pressed;
        protected ADXRibbonClickControl() { }
        protected ADXRibbonClickControl(IContainer container) : base(container) { }

        public event ADXRibbonOnAction_EventHandler Click;
        public bool ToggleButton { get; set; }
        public bool Pressed { get => _pressed; set => Change(ref _pressed, value, ADXRibbonControlPropertyType.Pressed); }

        /// <summary>Raises Click as a user's click would; a disabled or hidden control ignores it.</summary>
        public void PerformClick()
        {
            if (!Enabled || !Visible) return;
            if (ToggleButton) Pressed = !Pressed;
            Click?.Invoke(this, this, Pressed);
        }
    }

    public class ADXRibbonCustomDropDown : ADXRibbonCustomControl
    {
        private ADXRibbonControlCollection _items;
        public ADXRibbonCustomDropDown() { }
        public ADXRibbonCustomDropDown(IContainer container) : base(container) { }

        public event ADXRibbonOnActionDropDown_EventHandler Click;
        public ADXRibbonControlCollection Items => _items ?? (_items = new ADXRibbonControlCollection());

        /// <summary>Raises Click as a user's choice of the item at selectedIndex would.</summary>
        public void PerformClick(int selectedIndex)
        {
            if (!Enabled || !Visible) return;
            Click?.Invoke(this, this, Items[selectedIndex].Id, selectedIndex);
        }
    }

    public class ADXRibbonButton : ADXRibbonClickControl
    {
        public ADXRibbonButton() { }
        public ADXRibbonButton(IContainer container) : base(container) { }
    }

    public class ADXRibbonSplitButton : ADXRibbonClickControl
    {
        public ADXRibbonSplitButton() { }
        public ADXRibbonSplitButton(IContainer container) : base(container) { }
    }

    public class ADXRibbonCheckBox : ADXRibbonClickControl
    {
        public ADXRibbonCheckBox() { ToggleButton = true; }
        public ADXRibbonCheckBox(IContainer container) : base(container) { ToggleButton = true; }
    }

    public class ADXBackstageCheckBox : ADXRibbonClickControl
    {
        public ADXBackstageCheckBox() { ToggleButton = true; }
        public ADXBackstageCheckBox(IContainer container) : base(container) { ToggleButton = true; }
    }

    public class ADXRibbonDialogBoxLauncher : ADXRibbonClickControl
    {
        public ADXRibbonDialogBoxLauncher() { }
        public ADXRibbonDialogBoxLauncher(IContainer container) : base(container) { }
    }

    public class ADXRibbonGallery : ADXRibbonCustomDropDown
    {
        public ADXRibbonGallery() { }
        public ADXRibbonGallery(IContainer container) : base(container) { }
    }

    public class ADXRibbonTab : ADXRibbonCustomControl
    {
        public ADXRibbonTab() { }
        public ADXRibbonTab(IContainer container) : base(container) { }
    }

    public class ADXRibbonGroup : ADXRibbonCustomControl
    {
        public ADXRibbonGroup() { }
        public ADXRibbonGroup(IContainer container) : base(container) { }
    }

    public class ADXRibbonMenu : ADXRibbonCustomControl
    {
        public ADXRibbonMenu() { }
        public ADXRibbonMenu(IContainer container) : base(container) { }
    }

    public class ADXRibbonButtonGroup : ADXRibbonCustomControl
    {
        public ADXRibbonButtonGroup() { }
        public ADXRibbonButtonGroup(IContainer container) : base(container) { }
    }

    public class ADXRibbonContextMenu : ADXRibbonCustomControl
    {
        public ADXRibbonContextMenu() { }
        public ADXRibbonContextMenu(IContainer container) : base(container) { }
    }

    public class ADXBackstageGroup : ADXRibbonCustomControl
    {
        public ADXBackstageGroup() { }
        public ADXBackstageGroup(IContainer container) : base(container) { }
    }

    public class ADXRibbonItem : ADXRibbonCustomControl
    {
        public ADXRibbonItem() { }
        public ADXRibbonItem(IContainer container) : base(container) { }
    }

    public class ADXRibbonSeparator : ADXRibbonCustomControl
    {
        public ADXRibbonSeparator() { }
        public ADXRibbonSeparator(IContainer container) : base(container) { }
    }

    public class ADXRibbonMenuSeparator : ADXRibbonCustomControl
    {
        public ADXRibbonMenuSeparator() { }
        public ADXRibbonMenuSeparator(IContainer container) : base(container) { }
    }
}

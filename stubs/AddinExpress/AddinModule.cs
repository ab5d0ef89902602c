// Stand-in for the Add-in Express add-in module (AddinExpress.MSO.ADXAddinModule) with its keyboard shortcuts,
// Word application events and task pane component. No COM registration and no Office: a host creates the module,
// calls Start with its Word application object, and raises clicks, keys and Word events through the Perform/Raise methods.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;

namespace AddinExpress.MSO
{
    public delegate void ADXKeyDown_EventHandler(object sender, ADXKeyDownEventArgs e);
    public delegate void ADXHostActiveObject_EventHandler(object sender, object hostObj);
    public delegate void ADXHostWindow_EventHandler(object sender, object hostObj, object window);
    public delegate void ADXHostBeforeSave_EventHandler(object sender, ADXHostBeforeSaveEventArgs e);
    public delegate void ADXRibbonBeforeCreate_EventHandler(object sender, string ribbonId);
    public delegate void ADXRibbonLoaded_EventHandler(object sender, IRibbonUI ribbon);
    public delegate void ADXAction_EventHandler(object sender);

    public class ADXKeyDownEventArgs : EventArgs
    {
        public ADXKeyDownEventArgs(int keyValue, bool shift, bool ctrl, bool alt)
        {
            KeyValue = keyValue; Shift = shift; Ctrl = ctrl; Alt = alt;
        }
        public int KeyValue { get; }
        public bool Shift { get; }
        public bool Ctrl { get; }
        public bool Alt { get; }
        public bool Handled { get; set; }
    }

    public class ADXHostBeforeSaveEventArgs : EventArgs
    {
        public ADXHostBeforeSaveEventArgs(object hostObject) { HostObject = hostObject; }
        public object HostObject { get; }
        public bool Cancel { get; set; }
    }

    public class ADXAddinModule : Component
    {
        private IContainer _container;

        public ADXAddinModule() { CurrentInstance = this; }

        public static ADXAddinModule CurrentInstance { get; private set; }
        /// <summary>The host's Application object, handed over by Start.</summary>
        public object HostApplication { get; private set; }

        public event EventHandler AddinInitialize;
        public event ADXRibbonBeforeCreate_EventHandler OnRibbonBeforeCreate;
        public event ADXRibbonLoaded_EventHandler OnRibbonLoaded;
        public event EventHandler AddinStartupComplete;
        public event EventHandler AddinBeginShutdown;
        public event ADXKeyDown_EventHandler OnKeyDown;

        public virtual IContainer GetContainer() => _container ?? (_container = new Container());
        public virtual void UninstallControls() { }

        // Nothing is registered with Office or COM here, and no control is installed in a host to remove.
        public static void RegisterAddin(Type t) { }
        public static void UnregisterAddin(Type t) { }
        protected static void UninstallAddinControls(ADXAddinModule module) { }

        /// <summary>Starts the module as the host loading it: hands over the host application and raises the start-up events in order.</summary>
        public void Start(object hostApplication)
        {
            CurrentInstance = this;
            HostApplication = hostApplication;
            AddinInitialize?.Invoke(this, EventArgs.Empty);
            OnRibbonBeforeCreate?.Invoke(this, "Microsoft.Word.Document");
            OnRibbonLoaded?.Invoke(this, new RibbonUI());
            AddinStartupComplete?.Invoke(this, EventArgs.Empty);
        }

        public void Shutdown() => AddinBeginShutdown?.Invoke(this, EventArgs.Empty);

        /// <summary>Raises OnKeyDown for a key pressed in the host; returns whether a handler took it.</summary>
        public bool RaiseKeyDown(int keyValue, bool shift, bool ctrl, bool alt)
        {
            var e = new ADXKeyDownEventArgs(keyValue, shift, ctrl, alt);
            OnKeyDown?.Invoke(this, e);
            return e.Handled;
        }

        /// <summary>The module's components of type T: those in its container, then those held in its fields, each once.</summary>
        public IList<T> FindComponents<T>() where T : class
        {
            var found = GetContainer().Components.OfType<T>().Distinct().ToList();
            for (var t = GetType(); t != typeof(ADXAddinModule); t = t.BaseType)
                foreach (var f in t.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                    if (f.GetValue(this) is T v && !found.Contains(v)) found.Add(v);
            return found;
        }

        /// <summary>The ribbon tabs; each tab's Controls hold its groups, and theirs the controls.</summary>
        public IList<ADXRibbonTab> GetRibbonTabs() => FindComponents<ADXRibbonTab>();

        private sealed class RibbonUI : IRibbonUI { }
    }

    public class ADXKeyboardShortcut : Component
    {
        public ADXKeyboardShortcut() { }
        public ADXKeyboardShortcut(IContainer container) { container.Add(this); }

        public event ADXAction_EventHandler Action;
        public bool Enabled { get; set; } = true;
        public string ShortcutText { get; set; }

        /// <summary>Raises Action as the key combination would; a disabled shortcut ignores it.</summary>
        public void PerformAction()
        {
            if (Enabled) Action?.Invoke(this);
        }
    }

    /// <summary>Word application events; the host raises them when its documents and windows change.</summary>
    public class ADXWordAppEvents : Component
    {
        public ADXWordAppEvents() { }
        public ADXWordAppEvents(IContainer container) { container.Add(this); }

        public event ADXHostActiveObject_EventHandler WindowSelectionChange;
        public event ADXHostWindow_EventHandler WindowActivate;
        public event ADXHostBeforeSave_EventHandler DocumentBeforeSave;
        /// <summary>After a document opens, closes or becomes active.</summary>
        public event EventHandler DocumentChange;

        public void RaiseWindowSelectionChange(object selection) => WindowSelectionChange?.Invoke(this, selection);
        public void RaiseWindowActivate(object document, object window) => WindowActivate?.Invoke(this, document, window);
        public void RaiseDocumentChange() => DocumentChange?.Invoke(this, EventArgs.Empty);

        /// <summary>Returns false when a handler cancelled the save.</summary>
        public bool RaiseDocumentBeforeSave(object document)
        {
            var e = new ADXHostBeforeSaveEventArgs(document);
            DocumentBeforeSave?.Invoke(this, e);
            return !e.Cancel;
        }
    }

    public class ADXTaskPane : Component
    {
        public ADXTaskPane() { }
        public ADXTaskPane(IContainer container) { container.Add(this); }
    }
}

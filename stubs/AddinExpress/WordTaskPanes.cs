// Stand-in for the Add-in Express Word task panes (AddinExpress.WD) and ADXForm (AddinExpress.Extensions):
// a task pane is a WinForms Form whose show/hide raises the pane events; a host places it beside its window.
using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace AddinExpress.WD
{
    public class ADXBeforeTaskPaneShowEventArgs : EventArgs { }
    public class ADXAfterTaskPaneShowEventArgs : EventArgs { }
    public class ADXAfterTaskPaneHideEventArgs : EventArgs { }

    public class ADXBeforeTaskPaneInstanceCreateEventArgs : EventArgs
    {
        public ADXBeforeTaskPaneInstanceCreateEventArgs(ADXWordTaskPanesCollectionItem item) { Item = item; }
        public ADXWordTaskPanesCollectionItem Item { get; }
    }

    public delegate void ADXBeforeTaskPaneShow_EventHandler(object sender, ADXBeforeTaskPaneShowEventArgs e);
    public delegate void ADXAfterTaskPaneShow_EventHandler(object sender, ADXAfterTaskPaneShowEventArgs e);
    public delegate void ADXAfterTaskPaneHide_EventHandler(object sender, ADXAfterTaskPaneHideEventArgs e);
    public delegate void ADXBeforeTaskPaneInstanceCreate_EventHandler(object sender, ADXBeforeTaskPaneInstanceCreateEventArgs e);

    public enum ADXWordTaskPanePosition { Left, Right, Top, Bottom }

    /// <summary>
    /// Showing raises BeforeTaskPaneShow (a handler that sets Visible = False keeps it hidden), then AfterTaskPaneShow;
    /// hiding raises AfterTaskPaneHide. The user's close button hides the pane instead of disposing it.
    /// Load comes when the pane is first really shown, after BeforeTaskPaneShow let it show.
    /// </summary>
    public class ADXWordTaskPane : AddinExpress.Extensions.ADXForm
    {
        private bool _inBeforeShow, _showRequested, _loadPending;

        public event ADXBeforeTaskPaneShow_EventHandler ADXBeforeTaskPaneShow;
        public event ADXBeforeTaskPaneShow_EventHandler BeforeTaskPaneShow;
        public event ADXAfterTaskPaneShow_EventHandler ADXAfterTaskPaneShow;
        public event ADXAfterTaskPaneShow_EventHandler AfterTaskPaneShow;
        public event ADXAfterTaskPaneHide_EventHandler ADXAfterTaskPaneHide;
        public event ADXAfterTaskPaneHide_EventHandler AfterTaskPaneHide;

        /// <summary>The host's Word application (the module's HostApplication).</summary>
        public object ADXWordApp => AddinExpress.MSO.ADXAddinModule.CurrentInstance?.HostApplication;

        protected override void SetVisibleCore(bool value)
        {
            if (_inBeforeShow) { _showRequested = value; return; }
            if (value && !Visible)
            {
                // Shown first (Load held back), so that a handler's Visible = False reaches here as a change and is kept.
                _inBeforeShow = true;
                _showRequested = true;
                var before = new ADXBeforeTaskPaneShowEventArgs();
                try
                {
                    base.SetVisibleCore(true);
                    ADXBeforeTaskPaneShow?.Invoke(this, before);
                    BeforeTaskPaneShow?.Invoke(this, before);
                }
                finally { _inBeforeShow = false; }
                if (!_showRequested) { base.SetVisibleCore(false); return; }
                if (_loadPending) { _loadPending = false; base.OnLoad(EventArgs.Empty); }
                var after = new ADXAfterTaskPaneShowEventArgs();
                ADXAfterTaskPaneShow?.Invoke(this, after);
                AfterTaskPaneShow?.Invoke(this, after);
            }
            else if (!value && Visible)
            {
                base.SetVisibleCore(false);
                var hidden = new ADXAfterTaskPaneHideEventArgs();
                ADXAfterTaskPaneHide?.Invoke(this, hidden);
                AfterTaskPaneHide?.Invoke(this, hidden);
            }
            else base.SetVisibleCore(value);
        }

        protected override void OnLoad(EventArgs e)
        {
            if (_inBeforeShow) _loadPending = true;
            else base.OnLoad(e);
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            base.OnFormClosing(e);
            if (e.Cancel || e.CloseReason != CloseReason.UserClosing) return;
            e.Cancel = true;
            Visible = false;
        }
    }

    public class ADXWordTaskPanesCollection : Collection<ADXWordTaskPanesCollectionItem>
    {
        private readonly ADXWordTaskPanesManager _manager;
        internal ADXWordTaskPanesCollection(ADXWordTaskPanesManager manager) { _manager = manager; }

        protected override void InsertItem(int index, ADXWordTaskPanesCollectionItem item)
        {
            item.Manager = _manager;
            base.InsertItem(index, item);
        }
    }

    public class ADXWordTaskPanesManager : Component
    {
        public ADXWordTaskPanesManager() { Items = new ADXWordTaskPanesCollection(this); }
        public ADXWordTaskPanesManager(IContainer container) : this() { container.Add(this); }

        public event ADXBeforeTaskPaneInstanceCreate_EventHandler ADXBeforeTaskPaneInstanceCreate;
        public ADXWordTaskPanesCollection Items { get; }

        internal void RaiseBeforeInstanceCreate(ADXWordTaskPanesCollectionItem item) =>
            ADXBeforeTaskPaneInstanceCreate?.Invoke(this, new ADXBeforeTaskPaneInstanceCreateEventArgs(item));
    }

    public class ADXWordTaskPanesCollectionItem : Component
    {
        private ADXWordTaskPane _instance;

        public ADXWordTaskPanesCollectionItem() { }
        public ADXWordTaskPanesCollectionItem(IContainer container) { container.Add(this); }

        /// <summary>Full name of the ADXWordTaskPane subclass the item creates.</summary>
        public string TaskPaneClassName { get; set; }
        public ADXWordTaskPanePosition Position { get; set; } = ADXWordTaskPanePosition.Right;
        public bool AlwaysShowHeader { get; set; }
        public ADXWordTaskPanesManager Manager { get; internal set; }

        /// <summary>The pane of this item, created from TaskPaneClassName the first time it is asked for (hidden until shown).</summary>
        public ADXWordTaskPane CurrentTaskPaneInstance
        {
            get
            {
                if (_instance == null && !string.IsNullOrEmpty(TaskPaneClassName))
                {
                    var type = Type.GetType(TaskPaneClassName)
                        ?? AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(TaskPaneClassName)).FirstOrDefault(t => t != null)
                        ?? throw new TypeLoadException(TaskPaneClassName);
                    Manager?.RaiseBeforeInstanceCreate(this);
                    _instance = (ADXWordTaskPane)Activator.CreateInstance(type);
                }
                return _instance;
            }
        }
    }
}

namespace AddinExpress.Extensions
{
    public class ADXForm : Form { }
}

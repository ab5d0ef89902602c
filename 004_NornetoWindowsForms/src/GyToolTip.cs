/*
 * Wraps a WinForms ToolTip tied to one owner control so a tip can be shown at a point once and
 * later hidden. The ToolTip is created lazily on the first Activate call that has an owner and
 * non-empty text. The activated flag stops repeat calls from re-showing until Hide clears it.
 * After Dispose() drops the owner, Activate and Hide do nothing.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Norneto.Windows.Forms
{
    public class GyToolTip : IDisposable
    {
        private ToolTip toolTip;

        private Control owner;

        /// <summary>
        /// Set by Activate after a show and cleared by Hide while an owner is set; while true,
        /// Activate ignores new text and points.
        /// </summary>
        private bool activated;

        [Browsable(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [Description("获取或设置承载此控件的控件。")]
        public Control Owner
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return owner;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                owner = value;
            }
        }

        public bool Activated
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return activated;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            private set
            {
                activated = value;
            }
        }

        public ToolTip ToolTip
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                return toolTip;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public GyToolTip(Control ctl)
        {
            Owner = ctl;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Dispose()
        {
            Dispose(disposing: true);
            GC.SuppressFinalize(this);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void Dispose(bool disposing)
        {
            // Only explicit disposal releases the owner; the ToolTip is disposed either way.
            if (disposing)
            {
                if (Owner != null)
                {
                    Owner = null;
                }
            }
            if (toolTip != null)
            {
                toolTip.Dispose();
                toolTip = null;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Activate(string txt, Point point)
        {
            // A null owner or null/empty text makes the call a no-op, leaving Activated unchanged.
            if (Owner != null && !string.IsNullOrEmpty(txt))
            {
                try
                {
                    if (toolTip == null)
                    {
                        toolTip = new ToolTip();
                    }
                    // Example: Activate("A", p1) then Activate("B", p2) shows only "A" at p1; Hide
                    // must run in between for "B" to appear.
                    if (!Activated)
                    {
                        toolTip.Active = true;
                        toolTip.Show(txt, Owner, point);
                        Activated = true;
                    }
                }
                catch (Exception ex)
                {
                    // Any failure is rethrown as a plain Exception whose message holds the
                    // original message and stack trace.
                    throw new Exception(ex.Message + Environment.NewLine + ex.StackTrace);
                }
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Hide()
        {
            if (Owner != null)
            {
                if (toolTip != null)
                {
                    toolTip.Hide(Owner);
                    toolTip.Active = false;
                }
                // Reset even when no ToolTip was created, so the next Activate can show.
                Activated = false;
            }
        }
    }
}

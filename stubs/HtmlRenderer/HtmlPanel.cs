// Stand-in for the HTML renderer's scrollable panel (HtmlPanel) that 003's HtmlLabel derives
// from: it keeps an InitialContainer made from its Text, measures it and paints it.
using System.ComponentModel;
using System.Drawing;
using Drarelin.Library.Html;

namespace System.Windows.Forms
{
    [ToolboxItem(false)]
    public class HtmlPanel : ScrollableControl
    {
        protected InitialContainer _htmlContainer;

        public HtmlPanel()
        {
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
            AutoScroll = true;
        }

        [Browsable(true)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get => base.Text;
            set
            {
                base.Text = value;
                CreateFragment();
                MeasureBounds();
                Invalidate();
            }
        }

        protected virtual void CreateFragment()
        {
            _htmlContainer = new InitialContainer(Text);
        }

        public virtual void MeasureBounds()
        {
            if (_htmlContainer == null) return;
            _htmlContainer.SetBounds(ClientRectangle);
            using (Graphics g = CreateGraphics())
                _htmlContainer.MeasureBounds(g);
            if (AutoScroll)
                AutoScrollMinSize = Size.Round(_htmlContainer.MaximumSize);
        }

        protected override void OnFontChanged(EventArgs e)
        {
            base.OnFontChanged(e);
            CreateFragment();
            MeasureBounds();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            e.Graphics.Clear(BackColor);
            if (_htmlContainer == null) return;
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y);
            _htmlContainer.Paint(e.Graphics);
        }
    }
}

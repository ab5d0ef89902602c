// Stand-in for PdfiumViewer's PdfRenderer and PdfViewer controls: show one page of a document,
// fitted to the control, with zoom and quarter turns.
using System;
using System.Drawing;
using System.Windows.Forms;

namespace PdfiumViewer
{
    /// <summary>
    /// Shows only the page set by Page, centred and without scrollbars; PdfiumViewer's renderer
    /// lays out every page in one scrolling view.
    /// </summary>
    public class PdfRenderer : Control
    {
        private IPdfDocument _document;
        private int _page, _turns;
        private double _zoom = 1;
        private PdfViewerZoomMode _zoomMode = PdfViewerZoomMode.FitBest;
        private Image _shown;

        public PdfRenderer() { DoubleBuffered = true; BackColor = Color.Gray; }

        public IPdfDocument Document { get => _document; set { _document = value; _page = 0; Redraw(); } }
        public int Page { get => _page; set { _page = value; Redraw(); } }
        public double Zoom { get => _zoom; set { _zoom = value; Redraw(); } }
        public PdfViewerZoomMode ZoomMode { get => _zoomMode; set { _zoomMode = value; Redraw(); } }

        public void RotateLeft() { _turns = (_turns + 3) % 4; Redraw(); }
        public void RotateRight() { _turns = (_turns + 1) % 4; Redraw(); }

        private void Redraw() { _shown?.Dispose(); _shown = null; Invalidate(); }

        protected override void OnResize(EventArgs e) { base.OnResize(e); Redraw(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (_document == null || _page < 0 || _page >= _document.PageCount || Width < 2 || Height < 2) return;
            if (_shown == null)
            {
                SizeF size = _document.PageSizes[_page];
                float pw = _turns % 2 == 0 ? size.Width : size.Height, ph = _turns % 2 == 0 ? size.Height : size.Width;
                double fit = _zoomMode == PdfViewerZoomMode.FitWidth ? Width / pw
                    : _zoomMode == PdfViewerZoomMode.FitHeight ? Height / ph : Math.Min(Width / pw, Height / ph);
                int w = Math.Max(1, (int)(pw * fit * _zoom)), h = Math.Max(1, (int)(ph * fit * _zoom));
                var bmp = (Bitmap)_document.Render(_page, _turns % 2 == 0 ? w : h, _turns % 2 == 0 ? h : w, 96, 96, PdfRenderFlags.Annotations);
                bmp.RotateFlip((RotateFlipType)_turns);
                _shown = bmp;
            }
            e.Graphics.DrawImage(_shown, (Width - _shown.Width) / 2, (Height - _shown.Height) / 2, _shown.Width, _shown.Height);
        }
    }

    public class PdfViewer : UserControl
    {
        /// <summary>
        /// Only the renderer is added, with no toolbar, unlike PdfiumViewer's viewer.
        /// </summary>
        public PdfViewer() { Renderer = new PdfRenderer { Dock = DockStyle.Fill }; Controls.Add(Renderer); }

        public PdfRenderer Renderer { get; }
        /// <summary>The bookmark panel; the viewer shows pages only, so the setting is kept and does nothing.</summary>
        public bool ShowBookmarks { get; set; }
        public IPdfDocument Document { get => Renderer.Document; set => Renderer.Document = value; }
        public PdfViewerZoomMode ZoomMode { get => Renderer.ZoomMode; set => Renderer.ZoomMode = value; }
    }
}

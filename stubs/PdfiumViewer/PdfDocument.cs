// Stand-in for PdfiumViewer's PdfDocument (Load, PageCount, PageSizes, Render, RotatePage) and its enums.
// Pages are measured and rendered by Docnet.Core, which wraps the pdfium native library.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Docnet.Core;
using Docnet.Core.Models;

namespace PdfiumViewer
{
    [Flags]
    public enum PdfRenderFlags { None = 0, Annotations = 1 }

    public enum PdfRotation { Rotate0, Rotate90, Rotate180, Rotate270 }

    public enum PdfViewerZoomMode { FitHeight, FitWidth, FitBest }

    public interface IPdfDocument : IDisposable
    {
        int PageCount { get; }
        IList<SizeF> PageSizes { get; }
        Image Render(int page, int width, int height, float dpiX, float dpiY, PdfRenderFlags flags);
        void RotatePage(int page, PdfRotation rotation);
    }

    public class PdfDocument : IPdfDocument
    {
        private readonly byte[] _bytes;
        private readonly Dictionary<int, PdfRotation> _rotations = new Dictionary<int, PdfRotation>();

        private PdfDocument(byte[] bytes)
        {
            _bytes = bytes;
            // Scaled by 100 so that sizes keep two decimals of a point.
            using (var doc = DocLib.Instance.GetDocReader(_bytes, new PageDimensions(100.0)))
            {
                var sizes = new List<SizeF>();
                for (int i = 0; i < doc.GetPageCount(); i++)
                    using (var page = doc.GetPageReader(i))
                        sizes.Add(new SizeF(page.GetPageWidth() / 100f, page.GetPageHeight() / 100f));
                PageSizes = sizes;
            }
        }

        public static PdfDocument Load(string path) => new PdfDocument(File.ReadAllBytes(path));

        public static PdfDocument Load(IWin32Window owner, string path) => Load(path);

        public int PageCount => PageSizes.Count;

        /// <summary>Page sizes in points, before any RotatePage.</summary>
        public IList<SizeF> PageSizes { get; }

        /// <summary>Page <paramref name="page"/> (0-based) drawn on white at width x height pixels.</summary>
        public Image Render(int page, int width, int height, float dpiX, float dpiY, PdfRenderFlags flags)
        {
            _rotations.TryGetValue(page, out var rotation);
            bool turned = rotation == PdfRotation.Rotate90 || rotation == PdfRotation.Rotate270;
            int w = turned ? height : width, h = turned ? width : height;
            var result = new Bitmap(width, height);
            using (var doc = DocLib.Instance.GetDocReader(_bytes, new PageDimensions(Math.Min(w, h), Math.Max(w, h))))
            using (var reader = doc.GetPageReader(page))
            using (var g = Graphics.FromImage(result))
            {
                int pw = reader.GetPageWidth(), ph = reader.GetPageHeight();
                byte[] bgra = reader.GetImage((flags & PdfRenderFlags.Annotations) != 0 ? RenderFlags.RenderAnnotations : 0);
                using (var raw = new Bitmap(pw, ph, System.Drawing.Imaging.PixelFormat.Format32bppArgb))
                {
                    var data = raw.LockBits(new Rectangle(0, 0, pw, ph), System.Drawing.Imaging.ImageLockMode.WriteOnly, raw.PixelFormat);
                    System.Runtime.InteropServices.Marshal.Copy(bgra, 0, data.Scan0, bgra.Length);
                    raw.UnlockBits(data);
                    raw.RotateFlip(rotation == PdfRotation.Rotate90 ? RotateFlipType.Rotate90FlipNone
                        : rotation == PdfRotation.Rotate180 ? RotateFlipType.Rotate180FlipNone
                        : rotation == PdfRotation.Rotate270 ? RotateFlipType.Rotate270FlipNone : RotateFlipType.RotateNoneFlipNone);
                    g.Clear(Color.White);
                    g.DrawImage(raw, new Rectangle(0, 0, width, height));
                }
            }
            result.SetResolution(dpiX, dpiY);
            return result;
        }

        /// <summary>Turns the page for later renders; the file itself is not changed.</summary>
        public void RotatePage(int page, PdfRotation rotation) => _rotations[page] = rotation;

        /// <summary>
        /// Nothing to free, since each Render opens and closes its own Docnet reader; PdfiumViewer
        /// releases its native pdfium document here.
        /// </summary>
        public void Dispose() { }
    }
}

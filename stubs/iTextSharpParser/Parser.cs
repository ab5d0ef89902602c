// Stand-in for the iTextSharp.text.pdf.parser types (PdfTextExtractor, SimpleTextExtractionStrategy,
// ITextExtractionStrategy, ImageRenderInfo, PdfImageObject) that iTextSharp.LGPLv2.Core lacks.
// The page is copied out of the caller's PdfReader and read with PdfPig.
using System.IO;
using System.Text;
using UglyToad.PdfPig.Content;
using UglyToad.PdfPig.DocumentLayoutAnalysis.TextExtractor;
using PigDocument = UglyToad.PdfPig.PdfDocument;

namespace iTextSharp.text.pdf.parser
{
    /// <summary>Receives a page's text and images and builds the text to return.</summary>
    public interface ITextExtractionStrategy
    {
        void RenderText(string text);
        void RenderImage(ImageRenderInfo renderInfo);
        string GetResultantText();
    }

    /// <summary>Keeps the text in content order and ignores images.</summary>
    public class SimpleTextExtractionStrategy : ITextExtractionStrategy
    {
        private readonly StringBuilder _text = new StringBuilder();
        public void RenderText(string text) => _text.Append(text);
        public void RenderImage(ImageRenderInfo renderInfo) { }
        public string GetResultantText() => _text.ToString();
    }

    public class ImageRenderInfo
    {
        private readonly IPdfImage _image;
        public ImageRenderInfo(IPdfImage image) { _image = image; }
        public PdfImageObject GetImage() => new PdfImageObject(_image);
    }

    public class PdfImageObject
    {
        private readonly IPdfImage _image;
        public PdfImageObject(IPdfImage image) { _image = image; }

        /// <summary>The image decoded to a bitmap, or null when PdfPig can neither make a PNG nor the bytes are a JPEG.</summary>
        public System.Drawing.Image GetDrawingImage()
        {
            byte[] bytes = _image.TryGetPng(out var png) ? png : _image.RawMemory.ToArray();
            try { return System.Drawing.Image.FromStream(new MemoryStream(bytes)); }
            catch (System.ArgumentException) { return null; }
        }
    }

    public static class PdfTextExtractor
    {
        /// <summary>Text of page <paramref name="pageNumber"/> (1-based); the page's images go to the strategy too.</summary>
        public static string GetTextFromPage(PdfReader reader, int pageNumber, ITextExtractionStrategy strategy)
        {
            using (var doc = PigDocument.Open(CopyPage(reader, pageNumber)))
            {
                Page page = doc.GetPage(1);
                strategy.RenderText(ContentOrderTextExtractor.GetText(page));
                foreach (var image in page.GetImages())
                    strategy.RenderImage(new ImageRenderInfo(image));
            }
            return strategy.GetResultantText();
        }

        // A one-page PDF of the reader's page; the reader itself stays open for the caller.
        private static byte[] CopyPage(PdfReader reader, int pageNumber)
        {
            var ms = new MemoryStream();
            var doc = new Document();
            var copy = new PdfCopy(doc, ms);
            doc.Open();
            copy.AddPage(copy.GetImportedPage(reader, pageNumber));
            copy.FreeReader(reader);
            doc.Close();
            return ms.ToArray();
        }
    }
}

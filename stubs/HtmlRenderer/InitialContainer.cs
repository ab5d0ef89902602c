// Stand-in for the HTML renderer's root box (InitialContainer) that 003's HtmlLabel and
// HtmlToolTip use. Plain: it drops the markup, keeps the text with its line breaks, takes the
// font from the first font-size/font-family in the style, measures the text and paints it.
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Globalization;
using System.Net;
using System.Text.RegularExpressions;

namespace Drarelin.Library.Html
{
    public class InitialContainer
    {
        private RectangleF _bounds;

        public InitialContainer(string html)
        {
            DocumentSource = html ?? "";
            Text = ToPlainText(DocumentSource);
            FontSize = ReadFontSize(DocumentSource);
            FontFamily = ReadStyle(DocumentSource, "font-family") ?? SystemFonts.DefaultFont.FontFamily.Name;
        }

        public string DocumentSource { get; }
        public string Text { get; }
        public float FontSize { get; }
        public string FontFamily { get; }
        public bool AvoidGeometryAntialias { get; set; }
        public SizeF MaximumSize { get; private set; }
        public RectangleF Bounds => _bounds;

        public void SetBounds(Rectangle r) => _bounds = r;

        public void MeasureBounds(Graphics g)
        {
            using (Font font = CreateFont())
            {
                SizeF size = g.MeasureString(Text.Length == 0 ? " " : Text, font);
                MaximumSize = new SizeF((float)Math.Ceiling(size.Width) + 2, (float)Math.Ceiling(size.Height) + 2);
            }
        }

        public void Paint(Graphics g)
        {
            if (MaximumSize.IsEmpty) MeasureBounds(g);
            g.SmoothingMode = AvoidGeometryAntialias ? SmoothingMode.None : SmoothingMode.AntiAlias;
            var area = new RectangleF(_bounds.Location, new SizeF(Math.Max(_bounds.Width, MaximumSize.Width), Math.Max(_bounds.Height, MaximumSize.Height)));
            // The text is always drawn in black; a CSS color in the markup is not applied, unlike
            // an HTML renderer that lays out the styles.
            using (Font font = CreateFont())
                g.DrawString(Text, font, Brushes.Black, area);
        }

        private Font CreateFont()
        {
            try { return new Font(FontFamily, FontSize, GraphicsUnit.Pixel); }
            catch (ArgumentException) { return new Font(SystemFonts.DefaultFont.FontFamily, FontSize, GraphicsUnit.Pixel); }
        }

        private static string ToPlainText(string html)
        {
            string s = Regex.Replace(html, @"<(style|head|script)\b.*?</\1\s*>", "", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            s = Regex.Replace(s, @"\s+", " ");
            s = Regex.Replace(s, @"<br\s*/?>|</(p|div|li|tr|h\d)\s*>", "\n", RegexOptions.IgnoreCase);
            s = Regex.Replace(s, @"<[^>]*>", "");
            s = WebUtility.HtmlDecode(s);
            return Regex.Replace(s, @" *\n *", "\n").Trim();
        }

        private static string ReadStyle(string html, string name)
        {
            Match m = Regex.Match(html, name + @"\s*:\s*([^;}""]+)", RegexOptions.IgnoreCase);
            return m.Success ? m.Groups[1].Value.Trim().Trim('\'') : null;
        }

        private static float ReadFontSize(string html)
        {
            string v = ReadStyle(html, "font-size");
            float size;
            if (v != null && float.TryParse(Regex.Match(v, @"[\d.]+").Value, NumberStyles.Float, CultureInfo.InvariantCulture, out size) && size > 0)
                return size;
            return SystemFonts.DefaultFont.SizeInPoints * 96f / 72f;
        }
    }
}

// Stand-in for PdfiumViewer, not the real library: it loads a PDF, reads its page sizes from the page MediaBox entries,
// and prints through a PrintDocument; each page's text is drawn where a renderer would draw the page image.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;

namespace PdfiumViewer
{
    public class PdfDocument : IDisposable
    {
        readonly string content;
        public IList<SizeF> PageSizes { get; } = new List<SizeF>();
        public int PageCount => PageSizes.Count;

        PdfDocument(string path)
        {
            content = Encoding.GetEncoding(28591).GetString(File.ReadAllBytes(path));
            if (!content.StartsWith("%PDF")) throw new IOException("Not a PDF file: " + path);
            foreach (Match m in Regex.Matches(content, @"/Type\s*/Page\b[^>]*?/MediaBox\s*\[\s*([\d.\-]+)\s+([\d.\-]+)\s+([\d.\-]+)\s+([\d.\-]+)|/MediaBox\s*\[\s*([\d.\-]+)\s+([\d.\-]+)\s+([\d.\-]+)\s+([\d.\-]+)\s*\][^>]*?/Type\s*/Page\b"))
            {
                int g = m.Groups[1].Success ? 1 : 5;
                float n(int i) => float.Parse(m.Groups[g + i].Value, CultureInfo.InvariantCulture);
                PageSizes.Add(new SizeF(n(2) - n(0), n(3) - n(1)));
            }
        }

        public static PdfDocument Load(string path) => new PdfDocument(path);

        public PrintDocument CreatePrintDocument()
        {
            var texts = Regex.Matches(content, @"\((.*?)\)\s*Tj");
            var document = new PrintDocument();
            int page = 0;
            document.PrintPage += (s, e) =>
            {
                float y = e.MarginBounds.Top;
                using (var font = new Font(FontFamily.GenericMonospace, 7))
                    foreach (Match t in texts)
                    {
                        e.Graphics.DrawString(t.Groups[1].Value, font, Brushes.Black, e.MarginBounds.Left, y);
                        y += font.GetHeight(e.Graphics);
                    }
                e.HasMorePages = ++page < PageCount;
            };
            return document;
        }

        public void Dispose() { }
    }
}

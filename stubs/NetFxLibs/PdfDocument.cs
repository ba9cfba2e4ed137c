// Stand-in for PdfiumViewer, not the real library: it opens the PDF with PDFium (through Docnet.Core), gives the page
// sizes in points and prints each page, rendered at 203 dpi (a thermal printer's), fitted to the paper width.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.IO;
using System.Runtime.InteropServices;
using Docnet.Core;
using Docnet.Core.Models;
using Docnet.Core.Readers;

namespace PdfiumViewer
{
    public class PdfDocument : IDisposable
    {
        const double Scale = 203 / 72.0;
        readonly IDocReader reader;
        public IList<SizeF> PageSizes { get; } = new List<SizeF>();
        public int PageCount => PageSizes.Count;

        PdfDocument(string path)
        {
            reader = DocLib.Instance.GetDocReader(File.ReadAllBytes(path), new PageDimensions(Scale));
            for (int i = 0; i < reader.GetPageCount(); i++)
                using (var page = reader.GetPageReader(i))
                    PageSizes.Add(new SizeF((float)(page.GetPageWidth() / Scale), (float)(page.GetPageHeight() / Scale)));
        }

        public static PdfDocument Load(string path) => new PdfDocument(path);

        /// <summary>
        /// Private in this stub, whereas PdfiumViewer's PdfDocument exposes public Render overloads
        /// that take a page and dpi and return an Image.
        /// </summary>
        Bitmap Render(int index)
        {
            using (var page = reader.GetPageReader(index))
            {
                var bitmap = new Bitmap(page.GetPageWidth(), page.GetPageHeight(), PixelFormat.Format32bppArgb);
                var data = bitmap.LockBits(new Rectangle(Point.Empty, bitmap.Size), ImageLockMode.WriteOnly, bitmap.PixelFormat);
                byte[] bgra = page.GetImage(RenderFlags.RenderAnnotations);
                for (int y = 0; y < bitmap.Height; y++) Marshal.Copy(bgra, y * bitmap.Width * 4, data.Scan0 + y * data.Stride, bitmap.Width * 4);
                bitmap.UnlockBits(data);
                return bitmap;
            }
        }

        public PrintDocument CreatePrintDocument()
        {
            var document = new PrintDocument();
            int next = 0;
            document.BeginPrint += (s, e) => next = 0;
            document.PrintPage += (s, e) =>
            {
                using (var image = Render(next))
                {
                    var area = e.PageBounds;
                    float width = Math.Min(area.Width, area.Height * image.Width / (float)image.Height);
                    e.Graphics.DrawImage(image, area.Left, area.Top, width, width * image.Height / image.Width);
                }
                e.HasMorePages = ++next < PageCount;
            };
            return document;
        }

        public void Dispose() => reader.Dispose();
    }
}
